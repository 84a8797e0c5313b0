Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Extensions
Imports System.ComponentModel
Imports FENRIZA.Interfaces
Imports System.Linq
Imports System.Collections.Generic
Imports FENRIZA.Logging

''' <summary>
''' Keeps track of restitution (Money owed by defendants to victims) - Collection class for the tblRestitution Table 
''' </summary>
''' <remarks>tblRestitution - Keeps track of restitution (Money owed by defendants to victims)</remarks>
<Serializable(), Description("Collection of cRestitution objects for tblRestitution Table - Keeps track of restitution (Money owed by defendants to victims)")>
<FENRIZATableInfo("tblRestitution", "Keeps track of restitution (Money owed by defendants to victims)", FENRIZATableInfo.eClassType.SQLBACKED, FENRIZATableInfo.eCollectionOrItem.COLLECTION, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRestitution", CollectionClassName:="cRestitutions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseRestitutions
    Inherits FENRIZABaseClassCollection(Of cRestitution)

    ''' <summary>
    ''' The Global Class used to create this object
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' _GlobalClass is left Nothing whenever the shared global was passed or none was
            ' given. Reads then fall through to GlobalsShared, so callers always receive a
            ' global object from here.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Creates a new instance of the <see cref="cRestitutions">cRestitutions</see> class.
    ''' </summary>
    ''' <param name="pDB">Database this object uses</param>
    ''' <param name="pGlobal">Global class this object was created from</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a global other than the shared one is stored. Passing GlobalsShared or Nothing
        ' gives the same result as the parameterless constructor.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Likewise, _DB_ is assigned only for a database other than DataBaseShared. This
        ' happens after MyBase.New has already been given pDB.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the global and database fields are set, so an override of Init can
        ' read them.
        Init()
    End Sub

    ''' <summary>
    ''' Creates a new instance of the <see cref="cRestitutions">cRestitutions</see> class.
    ''' </summary>
    Public Sub New()
        ' No database or global is given here, so GlobalClass returns GlobalsShared.
        Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the <c>PK_tblRestitution</c> index on the <c>RestitutionID</c> column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pRestitutionID">RestitutionID value used to filter results</param>
    ''' <returns>New count of objects in the collection</returns>
    <Category("IndexBasedLoadBy")>
    <Description("Load a collection based on the PK_tblRestitution index on the RestitutionID column (PRIMARY KEY)")>
    <IndexInfoItem("PK_tblRestitution", "", True, True, True, "tblRestitution", "RestitutionID")>
    Public Overridable Function LoadByRestitutionID(ByVal pRestitutionID As Integer) As Integer
        ' Only RestitutionID is passed as a parameter; the column list and table name come
        ' from the class itself. WITH (NOLOCK) reads without shared locks, so rows from
        ' transactions that have not committed can be returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE RestitutionID = @RestitutionID"
        Dim oCmd As DbCommand = _DB.GetCommand(sSQL)
        oCmd.Parameters.Add(_DB.Param("@RestitutionID", pRestitutionID))
        ' The function result is whatever Load returns for this command, which is the count
        ' the summary describes.
        LoadByRestitutionID = Load(oCmd)
        oCmd.Dispose()
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the <c>PK_tblRestitution</c> index on the <c>RestitutionID</c> column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pRestitutionID">RestitutionID value used to filter results</param>
    ''' <returns>cRestitution object from the collection, or Nothing if not found in the collection<see cref="cRestitution">cRestitution</see></returns>
    <Category("IndexBasedGetBy")>
    <Description("Get an object in this collection based on the PK_tblRestitution index on the RestitutionID column (PRIMARY KEY)")>
    Public Overridable Function GetByRestitutionID(ByVal pRestitutionID As Integer) As cRestitution
        ' This looks only among items already in this collection and does not query the table.
        ' The field name is passed as a string, so renaming the RestitutionID property
        ' requires changing this text too.
        Return GetItemByFieldValue("RestitutionID", pRestitutionID)
    End Function

    ''' <summary>
    ''' Dispose of this object's resources
    ''' </summary>
    ''' <param name="disposing">A boolean value indicating whether or not to dispose managed resources; unmanaged resources are always disposed.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first; the reference to the global is dropped afterwards.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class

''' <summary>
''' Keeps track of restitution (Money owed by defendants to victims) - Individual Row Class for the tblRestitution Table 
''' </summary>
''' <remarks>tblRestitution - Keeps track of restitution (Money owed by defendants to victims)</remarks>
<Serializable(), Description("Keeps track of restitution (Money owed by defendants to victims) - Individual Row Class for the tblRestitution Table")>
<FENRIZATableInfo("tblRestitution", "Keeps track of restitution (Money owed by defendants to victims)", FENRIZATableInfo.eClassType.SQLBACKED, FENRIZATableInfo.eCollectionOrItem.SINGLE_ITEM, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRestitution", CollectionClassName:="cRestitutions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<Category("Foreign Parents")>
Public MustInherit Class cBaseRestitution
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' The Global Class used to create this object
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Creates a new instance of the <see cref="cRestitution">cRestitution</see> class.
    ''' </summary>
    ''' <param name="pDB">Database this object uses</param>
    ''' <param name="pGlobal">Global class this object was created from</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Same rule as the collection: only a non-shared global is kept, so GlobalClass falls
        ' back to GlobalsShared otherwise.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Init()
    End Sub
    ''' <summary>
    ''' Creates a new instance of the <see cref="cRestitution">cRestitution</see> class.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Used to initialize our cRestitution object when a new instance is created.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This is set after MyBase.Init, so it is the value left in place whatever the base
        ' Init assigns. It marks that this row has the RestitutionDetails child table.
        _HasChildTable = True
    End Sub

#Region "Parents"
    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <Bindable(False)>
    <ListBindable(False)>
    <Browsable(False)>
    <Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentRestitutions() As cRestitutions
        Get
            ' Returns the collection this item belongs to, typed as cRestitutions. It is
            ' Nothing when the item is not in a collection.
            Return ParentCollection
        End Get
    End Property
#End Region

#Region "Primary Keys"
    ''' <summary>
    ''' Returns our Primary Key Value for this object
    ''' </summary>
    ''' <value>The RestitutionID Property on the cRestitution object (Primary Key)</value>
    ''' <returns>The value from the cRestitution's RestitutionID property</returns>
    Public Overrides Property ID() As Integer
        Get
            Return _RestitutionID
        End Get
        Set(ByVal Value As Integer)
            ' Setting ID writes the field directly. It skips ValueChanged and raises no
            ' RestitutionIDChanged. It also leaves any cached RestitutionDetails in place. Set
            ' RestitutionID when those effects are wanted.
            _RestitutionID = Value
        End Set
    End Property
#End Region


#Region "Fields"
    ''' <summary>
    ''' The value in the RestitutionID property used to construct this object
    ''' </summary>
    ''' <value>Primary key/identity field for tblRestitution.</value>
    ''' <returns>The value in the RestitutionID property used to construct this object</returns>
    Protected _RestitutionID As Integer = 0
    ''' <summary>
    ''' The Current value of the RestitutionID property on this object
    ''' </summary>
    ''' <value>Primary key/identity field for tblRestitution.</value>
    ''' <returns>The current value of the RestitutionID Property on this object</returns>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblRestitution.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RestitutionID")> _
    <Category("Database Fields")> _
    <Description("Primary key/identity field for tblRestitution.")> _
    Public Overridable Property RestitutionID() As Integer
        Get
            RestitutionID = _RestitutionID
        End Get
        Set(ByVal Value As Integer)
            If _RestitutionID <> Value Then
                'Clear the child table references
                _FKT_RestitutionDetails = Nothing
                ' ValueChanged is called before the field is assigned, so it receives the old
                ' and new values in that order. It runs even when _bSuppressDirty is set; only
                ' the event is suppressed.
                ValueChanged("RestitutionID", _RestitutionID, Value)
                _RestitutionID = Value
                ' Raised only after the field already holds the new value, so handlers reading
                ' RestitutionID see the new key.
                If Not _bSuppressDirty Then RaiseEvent RestitutionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fired when the value in the <b>RestitutionID</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""RestitutionID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event RestitutionIDChanged As EventHandler
    ''' <summary>
    ''' The value in the TotalRestitutionAmount property used to construct this object
    ''' </summary>
    ''' <value>The total amount of restitution owed the victim</value>
    ''' <returns>The value in the TotalRestitutionAmount property used to construct this object</returns>
    Protected _TotalRestitutionAmount As Decimal = Nothing
    ''' <summary>
    ''' The Current value of the TotalRestitutionAmount property on this object
    ''' </summary>
    ''' <value>The total amount of restitution owed the victim</value>
    ''' <returns>The current value of the TotalRestitutionAmount Property on this object</returns>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount of restitution owed the victim", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="TotalRestitutionAmount")> _
    <Category("Database Fields")> _
    <Description("The total amount of restitution owed the victim")> _
    Public Overridable Property TotalRestitutionAmount() As Decimal
        Get
            TotalRestitutionAmount = _TotalRestitutionAmount
        End Get
        Set(ByVal Value As Decimal)
            ' An assignment equal to the current value does nothing: no ValueChanged call and
            ' no event. The field starts at 0, because Nothing for Decimal is zero. So setting
            ' 0 on a new object is not recorded as a change.
            If _TotalRestitutionAmount <> Value Then
                ValueChanged("TotalRestitutionAmount", _TotalRestitutionAmount, Value)
                _TotalRestitutionAmount = Value
                If Not _bSuppressDirty Then RaiseEvent TotalRestitutionAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fired when the value in the <b>TotalRestitutionAmount</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""TotalRestitutionAmount"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event TotalRestitutionAmountChanged As EventHandler
    ''' <summary>
    ''' The value in the TotalAmountPaid property used to construct this object
    ''' </summary>
    ''' <value>The total amount paid to the victim.</value>
    ''' <returns>The value in the TotalAmountPaid property used to construct this object</returns>
    Protected _TotalAmountPaid As Decimal = Nothing
    ''' <summary>
    ''' The Current value of the TotalAmountPaid property on this object
    ''' </summary>
    ''' <value>The total amount paid to the victim.</value>
    ''' <returns>The current value of the TotalAmountPaid Property on this object</returns>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount paid to the victim.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="TotalAmountPaid")> _
    <Category("Database Fields")> _
    <Description("The total amount paid to the victim.")> _
    Public Overridable Property TotalAmountPaid() As Decimal
        Get
            TotalAmountPaid = _TotalAmountPaid
        End Get
        Set(ByVal Value As Decimal)
            ' Same change rule as TotalRestitutionAmount: only a different value calls
            ' ValueChanged and raises TotalAmountPaidChanged.
            If _TotalAmountPaid <> Value Then
                ValueChanged("TotalAmountPaid", _TotalAmountPaid, Value)
                _TotalAmountPaid = Value
                If Not _bSuppressDirty Then RaiseEvent TotalAmountPaidChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fired when the value in the <b>TotalAmountPaid</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""TotalAmountPaid"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event TotalAmountPaidChanged As EventHandler
    ''' <summary>
    ''' The value in the TotalAmountOutstanding property used to construct this object
    ''' </summary>
    ''' <value>The total amount still owed the victim.</value>
    ''' <returns>The value in the TotalAmountOutstanding property used to construct this object</returns>
    Protected _TotalAmountOutstanding As Decimal = Nothing
    ''' <summary>
    ''' The Current value of the TotalAmountOutstanding property on this object
    ''' </summary>
    ''' <value>The total amount still owed the victim.</value>
    ''' <returns>The current value of the TotalAmountOutstanding Property on this object</returns>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount still owed the victim.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="TotalAmountOutstanding")> _
    <Category("Database Fields")> _
    <Description("The total amount still owed the victim.")> _
    Public Overridable Property TotalAmountOutstanding() As Decimal
        Get
            TotalAmountOutstanding = _TotalAmountOutstanding
        End Get
        Set(ByVal Value As Decimal)
            If _TotalAmountOutstanding <> Value Then
                ' Nothing here keeps this equal to TotalRestitutionAmount minus
                ' TotalAmountPaid. With 500 owed and 200 paid it reads 300 only if a caller
                ' sets it to 300. Changing either of the other totals does not update it.
                ValueChanged("TotalAmountOutstanding", _TotalAmountOutstanding, Value)
                _TotalAmountOutstanding = Value
                If Not _bSuppressDirty Then RaiseEvent TotalAmountOutstandingChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fired when the value in the <b>TotalAmountOutstanding</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""TotalAmountOutstanding"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event TotalAmountOutstandingChanged As EventHandler
    ''' <summary>
    ''' The value in the CreateByUserID property used to construct this object
    ''' </summary>
    ''' <value>Party ID that created this record</value>
    ''' <returns>The value in the CreateByUserID property used to construct this object</returns>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' The Current value of the CreateByUserID property on this object
    ''' </summary>
    ''' <value>Party ID that created this record</value>
    ''' <returns>The current value of the CreateByUserID Property on this object</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            CreateByUserID = _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The field starts at 0. The column default of 0 and an unset value therefore read
            ' the same here.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fired when the value in the <b>CreateByUserID</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' The value in the CreateDate property used to construct this object
    ''' </summary>
    ''' <value>The date/time this record was created.</value>
    ''' <returns>The value in the CreateDate property used to construct this object</returns>
    Protected _CreateDate As DateTime = Nothing
    ''' <summary>
    ''' The Current value of the CreateDate property on this object
    ''' </summary>
    ''' <value>The date/time this record was created.</value>
    ''' <returns>The current value of the CreateDate Property on this object</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            CreateDate = _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' The field starts as DateTime.MinValue, since Nothing for DateTime is that value,
            ' not a null. Assigning MinValue to an unset object raises no change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fired when the value in the <b>CreateDate</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' The value in the ModifyByUserID property used to construct this object
    ''' </summary>
    ''' <value>Party ID that last modified this record.</value>
    ''' <returns>The value in the ModifyByUserID property used to construct this object</returns>
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' The Current value of the ModifyByUserID property on this object
    ''' </summary>
    ''' <value>Party ID that last modified this record.</value>
    ''' <returns>The current value of the ModifyByUserID Property on this object</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            ModifyByUserID = _ModifyByUserID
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
    ''' Fired when the value in the <b>ModifyByUserID</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' The value in the ModifyDate property used to construct this object
    ''' </summary>
    ''' <value>The last date/time this record was modified.</value>
    ''' <returns>The value in the ModifyDate property used to construct this object</returns>
    Protected _ModifyDate As DateTime = Nothing
    ''' <summary>
    ''' The Current value of the ModifyDate property on this object
    ''' </summary>
    ''' <value>The last date/time this record was modified.</value>
    ''' <returns>The current value of the ModifyDate Property on this object</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            ModifyDate = _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same rule as CreateDate: the field starts at DateTime.MinValue, and only a
            ' different value is recorded.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fired when the value in the <b>ModifyDate</b> property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#Region "Foreign Key Tables"
    ''' <summary>
    ''' Stores our list of 
    ''' <see cref="cRestitutionDetails" /> based on the 
    ''' cRestitution object's RestitutionID Property = cRestitutionDetails.RestitutionID 
    ''' Returns cRestitutionDetail objects found in dbo.tblRestitutionDetail table
    ''' </summary>
    ''' <remarks>
    ''' dbo.tblRestitutionDetail.RestitutionID Is Nullable: False 
    ''' dbo.tblRestitutionDetail.RestitutionID Sql Data Type: int
    ''' {cRestitutionDetails}.RestitutionID Related Columns:
    ''' </remarks>
    <ForeignKeyTable("tblRestitutionDetail", "RestitutionID", "tblRestitution", "RestitutionID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblRestitution (Keeps track of restitution (Money owed by defendants to victims)) based on values of RestitutionID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property RestitutionDetails() As cRestitutionDetails
        Get
            ' The details load on first access and are then kept until RestitutionID changes
            ' or the object is disposed. Changes to tblRestitutionDetail made elsewhere after
            ' that first read are not seen here.
            If _FKT_RestitutionDetails Is Nothing Then
                _FKT_RestitutionDetails = New cRestitutionDetails(_DB_, _GlobalClass)
                ' The query runs only when ID is above zero. A record not yet saved keeps ID
                ' 0, so it gets an empty collection, and new detail lines can still be added
                ' to it. The empty collection stays cached: saving the record does not reload
                ' it unless RestitutionID is changed through its property.
                If ID > 0 Then
                    ' The detail rows are selected with the same NOLOCK hint and a
                    ' parameterised key, matching the foreign key declared above on
                    ' tblRestitutionDetail.RestitutionID.
                    Dim strSQL As String = "SELECT " & _FKT_RestitutionDetails.GetCSVListofDBFields() & " FROM " & _FKT_RestitutionDetails.GetTableName() & " WITH (NOLOCK) WHERE RestitutionID = @RestitutionID"
                    Dim doCmd As System.Data.Common.DbCommand = _DB_.GetCommand(strSQL)
                    doCmd.Parameters.Add(_DB_.Param("@RestitutionID", RestitutionID))
                    Try
                        _FKT_RestitutionDetails.Load(doCmd)
                    Catch
                        _FKT_RestitutionDetails = Nothing
                        Throw
                    Finally
                        doCmd.Dispose()
                    End Try
                End If
                ' The parent links are set whether or not rows were loaded, so every detail
                ' collection handed out points back to this record. InitChildClass runs last,
                ' after the collection is loaded and linked.
                _FKT_RestitutionDetails.ParentItem = Me
                _FKT_RestitutionDetails.ParentRestitution = Me
                MyBase.InitChildClass(_FKT_RestitutionDetails)
            End If
            Return _FKT_RestitutionDetails
        End Get
    End Property
    Protected _FKT_RestitutionDetails As cRestitutionDetails = Nothing
#End Region

    ''' <summary>
    ''' Dispose of this object's resources
    ''' </summary>
    ''' <param name="disposing">A boolean value indicating whether or not to dispose managed resources; unmanaged resources are always disposed.</param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base class is disposed first. The cached details and the global reference are
        ' then released, so a later read of RestitutionDetails would build a new collection.
        MyBase.Dispose(disposing)
        _FKT_RestitutionDetails = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
