Option Strict On
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.ObjectTracking
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.EventLogs
Imports CourtConstants
Imports System.ComponentModel
'''<Summary>Contains data identifying child containers of containers. - Collection of cChildContainer objects for tblChildContainer Table </Summary>
<FENRIZATableInfo("tblChildContainer",
              "Contains data identifying child containers of containers.",
               FENRIZATableInfo.eClassType.Table,
               FENRIZATableInfo.eCollectionOrItem.Collection,
               ExcludeAudit:=False, ExcludeModify:=False,
               SingleClassName:="cChildContainer", CollectionClassName:="cChildContainers",
               HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False
               )> _
<Serializable(), ComponentModel.Description("Collection of cChildContainer objects for tblChildContainer Table - Contains data identifying child containers of containers.")> _
Public MustInherit Class cBaseChildContainers
    Inherits FENRIZABaseClassCollection(Of cChildContainer)

    'Global Object Reference, Usually set by the Parent's (And Parent's parent) Collection Init.  Or set when this collection is initialized.
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary> This is the Global Class object reference to the fenrizaGlobals class stored as _GlobalClass, 
    ''' if _GlobalClass is not set, Then the Shared class reference CourtDataLayer.GlobalsShared is returned,
    ''' and if the SharedPointer is not set, then the system throws an error. </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to the shared global whenever no instance-specific one was stored, so
            ' the collection follows CourtDataLayer.GlobalsShared even if that reference is
            ' replaced later.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return Me._GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Creates a New Instance of the cChildContainers Collection Object
    ''' </summary> 
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a global that differs from the shared one is stored. Passing Nothing or the
        ' shared instance leaves the field empty, and the getter then keeps using the shared
        ' reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            Me._GlobalClass = pGlobal
        End If
        ' The database follows the same rule: only a non-shared, non-Nothing database is
        ' stored in _DB_.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs after the global and database overrides are stored, so it already sees
        ' them.
        Me.Init()
    End Sub
    ''' <summary>
    ''' Creates a New Instance of the cChildContainers Collection Object, and uses the CourtDataLayer.GlobalsShared Property or FKP Object as the class pointer!
    ''' </summary> 
    Public Sub New()
        ' Nothing is stored here, so this instance depends entirely on the shared global and
        ' shared database.
        MyBase.New()
        Me.Init()
    End Sub

    <IndexInfoItem("PK_tblChildContainer", "", True, True, True, "tblChildContainer", "ChildContainerID"), _
        ComponentModel.Description("Load a collection based on the PK_tblChildContainer index on the ChildContainerID column (PRIMARY KEY)"), _
        ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByChildContainerID(ByVal pChildContainerID As Integer) As Integer
        ' Table name and column list come from the class metadata, and the key value goes in
        ' as a parameter. With NOLOCK, SQL Server reads without taking shared locks, so rows
        ' from uncommitted transactions can be returned.
        Dim CmdText As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ChildContainerID = @ChildContainerID"
        Dim cmd As DbCommand = _DB.GetCommand(CmdText)
        cmd.Parameters.Add(_DB.Param("@ChildContainerID", pChildContainerID))
        Dim rv As Integer = Load(cmd)
        cmd.Dispose()
        Return rv
    End Function

    <ComponentModel.Description("Get an object in this collection based on the PK_tblChildContainer index on the ChildContainerID column (PRIMARY KEY)"), _
        ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByChildContainerID(ByVal pChildContainerID As Integer) As cChildContainer
        ' No command is built here, unlike LoadByChildContainerID. The lookup goes through
        ' GetItemByFieldValue on the key column name.
        Return DirectCast(GetItemByFieldValue("ChildContainerID", pChildContainerID), cChildContainer)
    End Function

    '''<Summary>Returns a Single cStorageContainer Item from tblStorageContainer (Stroes data about storage containers.)
    '''based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</Summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblChildContainer", "StorageContainerID", "tblChildContainer", "StorageContainerID", ParentLink:=True, CascadeSave:=True), _
     ComponentModel.Description("Returns a Single cStorageContainer Item from tblStorageContainer (Stroes data about storage containers.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), _
     ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentStorageContainer() As cStorageContainer
        Get
            Return _FKP_StorageContainer
        End Get
        Set(ByVal Value As cStorageContainer)
            _FKP_StorageContainer = Value
        End Set
    End Property
    ''' <summary>
    ''' Set by the parent when this collection is loaded as its child. It stays Nothing for a
    ''' collection loaded on its own.
    ''' </summary>
    Protected _FKP_StorageContainer As cStorageContainer = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, then the parent and global references are dropped
        ' so this collection does not keep them reachable.
        MyBase.Dispose(disposing)
        Me._FKP_StorageContainer = Nothing
        Me._GlobalClass = Nothing
    End Sub
End Class

'''<Summary>Contains data identifying child containers of containers. - Individual Row Class for the tblChildContainer Table </Summary>
<FENRIZATableInfo("tblChildContainer",
              "Contains data identifying child containers of containers.",
               FENRIZATableInfo.eClassType.Table,
               FENRIZATableInfo.eCollectionOrItem.Item,
               ExcludeAudit:=False, ExcludeModify:=False,
               SingleClassName:="cChildContainer", CollectionClassName:="cChildContainers",
               IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False
               )> _
<ComponentModel.Category("Foreign Parents")> _
<Serializable(), ComponentModel.Description("Contains data identifying child containers of containers. - Individual Row Class for the tblChildContainer Table")> _
Public MustInherit Class cBaseChildContainer
    Inherits FENRIZABaseClassItem


    'Global Object Reference, Usually set by the Parent's (And Parent's parent) Collection Init.  Or set when this collection is initialized.
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary> This is the Global Class object reference to the fenrizaGlobals class stored as _GlobalClass, 
    ''' if _GlobalClass is not set, Then the Shared class reference CourtDataLayer.GlobalsShared is returned,
    ''' and if the SharedPointer is not set, then the system throws an error. </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Same fallback as the collection: with no stored global, the shared
            ' CourtDataLayer.GlobalsShared is returned.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return Me._GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Creates a New Instance of a cChildContainer Object - Contains data identifying child containers of containers. - Individual Row Class for the tblChildContainer Table
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-shared, non-Nothing global is stored, so passing the shared instance
        ' behaves like passing Nothing.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            Me._GlobalClass = pGlobal
        End If
        ' Only a database other than the shared one is kept in _DB_.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs after the overrides are stored, so it sees the instance global and
        ' database.
        Me.Init()
    End Sub
    ''' <summary>
    ''' Creates a New Instance of a cChildContainer Object - Contains data identifying child containers of containers. - Individual Row Class for the tblChildContainer Table - Uses the CourtDataLayer.GlobalsShared Property or FKP Object As the Class pointer!
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' With no stored global or database, this row relies on the shared instances.
        Me.Init()
    End Sub
    Public Overrides Sub Init()
        MyBase.Init()
        ' Runs after the base Init so this row is always marked as having no child table,
        ' whatever the base set.
        Me._HasChildTable = False
    End Sub

    ''' <summary>This cBaseChildContainers object contains this row of data, Can be nothing if not set by the parent container.</summary>
    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), _
        ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentChildContainers() As cChildContainers
        Get
            ' DirectCast throws if ParentCollection is some other collection type. A Nothing
            ' parent comes back as Nothing.
            Return DirectCast(Me.ParentCollection, cChildContainers)
        End Get
    End Property


    Public Overrides Property ID() As Integer
        Get
            ' ID reads and writes the key field directly. A write through ID skips
            ' ValueChanged and the ChildContainerIDChanged event that the ChildContainerID
            ' setter performs.
            Return Me._ChildContainerID
        End Get
        Set(ByVal Value As Integer)
            Me._ChildContainerID = Value
        End Set
    End Property

    ' Set local value variables for each database field
    Protected _ChildContainerID As Integer = 0 'PK

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblChildContainer", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChildContainerID")> _
    <ComponentModel.Category("Database Fields"), ComponentModel.Description("Primary Key ID Identity field for tblChildContainer")> _
    Public Overridable Property ChildContainerID() As Integer
        Get
            Return _ChildContainerID
        End Get
        Set(ByVal Value As Integer)
            ' An unchanged value does nothing. ValueChanged gets the old value before the
            ' field is overwritten, so the audit receives both old and new. It is called even
            ' when _bSuppressDirty is set; only the event is suppressed.
            If Me._ChildContainerID <> Value Then
                ' Raise FieldValueChanged Event and set to changedBy in Audit Log
                Me.ValueChanged("ChildContainerID", Me._ChildContainerID, Value)

                'Set the Private Field Value
                Me._ChildContainerID = Value

                'Announce that we have changed!
                If Not Me._bSuppressDirty Then
                    RaiseEvent ChildContainerIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="tblStorageContainer ID of the container that has the subcontainer id as a child container.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageContainerID")> _
    <ComponentModel.Category("Database Fields"), ComponentModel.Description("tblStorageContainer ID of the container that has the subcontainer id as a child container.")> _
    Public Overridable Property StorageContainerID() As Integer
        Get
            Return _StorageContainerID
        End Get
        Set(ByVal Value As Integer)
            ' Same change pattern as ChildContainerID: old and new value go to ValueChanged
            ' first, then the field is set, then the event fires unless suppressed.
            If Me._StorageContainerID <> Value Then
                ' Raise FieldValueChanged Event and set to changedBy in Audit Log
                Me.ValueChanged("StorageContainerID", Me._StorageContainerID, Value)

                'Set the Private Field Value
                Me._StorageContainerID = Value

                'Announce that we have changed!
                If Not Me._bSuppressDirty Then
                    RaiseEvent StorageContainerIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _StorageContainerID As Integer = 0

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="tblStorageContainer ID of the container that is a child of the container whose ID is StorageContainerID.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SubContainerID")> _
    <ComponentModel.Category("Database Fields"), ComponentModel.Description("tblStorageContainer ID of the container that is a child of the container whose ID is StorageContainerID.")> _
    Public Overridable Property SubContainerID() As Integer
        Get
            Return _SubContainerID
        End Get
        Set(ByVal Value As Integer)
            ' Same change pattern: ValueChanged sees the previous value, and the event depends
            ' on _bSuppressDirty.
            If Me._SubContainerID <> Value Then
                ' Raise FieldValueChanged Event and set to changedBy in Audit Log
                Me.ValueChanged("SubContainerID", Me._SubContainerID, Value)

                'Set the Private Field Value
                Me._SubContainerID = Value

                'Announce that we have changed!
                If Not Me._bSuppressDirty Then
                    RaiseEvent SubContainerIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _SubContainerID As Integer = 0

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Same change pattern. The field starts at 0, which matches the column default.
            If Me._CreateByUserID <> Value Then
                ' Raise FieldValueChanged Event and set to changedBy in Audit Log
                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)

                'Set the Private Field Value
                Me._CreateByUserID = Value

                'Announce that we have changed!
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _CreateByUserID As Integer = 0

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <ComponentModel.Category("Database Fields"), ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' A Date field declared as Nothing holds Date.MinValue, so the first real value
            ' assigned always differs and goes through ValueChanged.
            If _CreateDate <> Value Then
                ' Raise FieldValueChanged Event and set to changedBy in Audit Log
                Me.ValueChanged("CreateDate", Me._CreateDate, Value)

                'Set the Private Field Value
                Me._CreateDate = Value

                'Announce that we have changed!
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds Date.MinValue until it is loaded or set.
    ''' </summary>
    Protected _CreateDate As Date = Nothing

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Same change pattern. The field starts at 0, matching the column default.
            If Me._ModifyByUserID <> Value Then
                ' Raise FieldValueChanged Event and set to changedBy in Audit Log
                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)

                'Set the Private Field Value
                Me._ModifyByUserID = Value

                'Announce that we have changed!
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _ModifyByUserID As Integer = 0

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <ComponentModel.Category("Database Fields"), ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same change pattern as CreateDate; the initial Date.MinValue differs from any
            ' real value.
            If _ModifyDate <> Value Then
                ' Raise FieldValueChanged Event and set to changedBy in Audit Log
                Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)

                'Set the Private Field Value
                Me._ModifyDate = Value

                'Announce that we have changed!
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _ModifyDate As Date = Nothing


    ' There are no  Declarative Foreign Key Tables tied to this table
    ' End of Declarative Foreign Key Tables

    ' There are no  Explicit Links to Declarative Foreign Key Tables tied to this table
    ' End of Explicit Links to Declarative Foreign Key Tables


    ' There are No localization events in the tblChildContainer Table to trap
    ' End of Localization Events

    'Implements Dispose Pattern
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, then the global reference is dropped. This row
        ' holds no foreign-key parent field to clear.
        MyBase.Dispose(disposing)
        Me._GlobalClass = Nothing
    End Sub

#Region "Field Changed Events"
    '''<Summary> _
    '''Event fired when the value in the "ChildContainerID" column changes.</Summary> 
    <ComponentModel.Description("Event fired when the value in the ""ChildContainerID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ChildContainerIDChanged As EventHandler

    ''' <Summary> _
    ''' Event fired when the value in the "StorageContainerID" column changes.</Summary> 
    <ComponentModel.Description("Event fired when the value in the ""StorageContainerID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event StorageContainerIDChanged As EventHandler

    ''' <Summary> _
    ''' Event fired when the value in the "SubContainerID" column changes.</Summary> 
    <ComponentModel.Description("Event fired when the value in the ""SubContainerID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event SubContainerIDChanged As EventHandler

    ''' <Summary> _
    ''' Event fired when the value in the "CreateByUserID" column changes.</Summary> 
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <Summary> _
    ''' Event fired when the value in the "CreateDate" column changes.</Summary> 
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <Summary> _
    ''' Event fired when the value in the "ModifyByUserID" column changes.</Summary> 
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <Summary> _
    ''' Event fired when the value in the "ModifyDate" column changes.</Summary> 
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

End Class
