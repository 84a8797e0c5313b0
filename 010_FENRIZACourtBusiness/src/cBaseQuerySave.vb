Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' MustInherit row class for tblQuerySave; the attribute names cQuerySave and cQuerySaves as the
''' item and collection classes.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblQuerySave", _
             "Stores Entered Values for  Queries (Primarily Form Reports) per base item", _
             FENRIZATableInfo.eClassType.BaseDatabase, _
             FENRIZATableInfo.eCollectionOrItem.Item, _
             ExcludeAudit:=False, _
             ExcludeModify:=False, _
             SingleClassName:="cQuerySave", _
             CollectionClassName:="cQuerySaves", _
             IsAdminClass:=False, _
             HasGlobalPointer:=True, _
             IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores Entered Values for  Queries (Primarily Form Reports) per base item - Individual Row Class for the tblQuerySave Table")> _
Public MustInherit Class cBaseQuerySave
    Inherits SharedRemoting.FENRIZABaseClassItem

#Region "Public Properties/Functions"

#Region "Base Elements"
    Public Overloads ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Resolved on every read, so once Dispose clears _GlobalClass the instance reports
            ' GlobalsShared again.
            If (Not _GlobalClass Is Nothing) Then GlobalClass = _GlobalClass Else GlobalClass = GlobalsShared
        End Get
    End Property
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, _
                   ByVal pGlobal As cGlobal)
        ' Call the inherited classes New Procedure
        MyBase.New(pDB)

        ' A per-instance global is kept only when it differs from the shared one; passing Nothing
        ' or GlobalsShared leaves _GlobalClass empty so GlobalClass falls back to GlobalsShared.
        If (Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
        ' Same rule for the database: _DB_ is only overwritten for a non-shared instance,
        ' otherwise it keeps whatever MyBase.New(pDB) left.
        If (Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing) Then _DB_ = pDB

        ' Init runs after _GlobalClass and _DB_ are assigned, so an override of Init already sees
        ' this instance's global and database.
        Init()
    End Sub
    Public Sub New()
        ' Call the inherited classes New Procedure
        MyBase.New()

        Init()
    End Sub
    Public Overrides Sub Init()
        ' Initiate the initial variable settings
        MyBase.Init()
        ' Set after MyBase.Init so this value replaces whatever the base assigned.
        _HasChildTable = False
    End Sub

    <Bindable(False), ListBindable(False), Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentQuerySaves() As cQuerySaves
        Get
            ' Typed view of the inherited ParentCollection as cQuerySaves.
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' Nothing here means use GlobalsShared; see GlobalClass.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ' Disposal Procedure
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Call the inherited classes Dispose Procedure
        MyBase.Dispose(disposing)

        ' Empty Parent(s) if necessary
        _GlobalClass = Nothing
    End Sub

#End Region
    ''' <summary>
    ''' Reads and writes the same field as QuerySaveID, but this setter skips the equality check,
    ''' ValueChanged and QuerySaveIDChanged, so a key assigned through ID is neither passed to
    ''' ValueChanged nor announced to listeners.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _QuerySaveID
        End Get
        Set(ByVal Value As Integer)
            _QuerySaveID = Value
        End Set
    End Property

#Region "Field Change Events"
    ''' <summary>
    ''' Each event is raised only after the stored value has really changed and only while
    ''' _bSuppressDirty is False; ValueChanged is still called while events are suppressed.
    ''' </summary>
    <Description("Event fired when the value in the ""QuerySaveID"" property changes."), Category("Field Change Events")> _
    Public Event QuerySaveIDChanged As EventHandler
    <Description("Event fired when the value in the ""QuerySaveHeaderID"" property changes."), Category("Field Change Events")> _
    Public Event QuerySaveHeaderIDChanged As EventHandler
    <Description("Event fired when the value in the ""SourceTableName"" property changes."), Category("Field Change Events")> _
    Public Event SourceTableNameChanged As EventHandler
    <Description("Event fired when the value in the ""SourceTableID"" property changes."), Category("Field Change Events")> _
    Public Event SourceTableIDChanged As EventHandler
    <Description("Event fired when the value in the ""QueryID"" property changes."), Category("Field Change Events")> _
    Public Event QueryIDChanged As EventHandler
    <Description("Event fired when the value in the ""QueryFieldID"" property changes."), Category("Field Change Events")> _
    Public Event QueryFieldIDChanged As EventHandler
    <Description("Event fired when the value in the ""EnteredValue"" property changes."), Category("Field Change Events")> _
    Public Event EnteredValueChanged As EventHandler
    <Description("Event fired when the value in the ""SignedDate"" property changes."), Category("Field Change Events")> _
    Public Event SignedDateChanged As EventHandler
    <Description("Event fired when the value in the ""Signature"" property changes."), Category("Field Change Events")> _
    Public Event SignatureChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#Region "Field Properties/Functions"
    <DBColumn(False, System.Data.DbType.Int32, _
    Description:="Primary Key ID Field for tblQuerySave", _
    NativeType:="int", _
    ColumnName:="QuerySaveID", _
    MaxLength:=4, _
    PrimaryKey:=True), _
    Category("Database Fields"), Description("Primary Key ID Field for tblQuerySave")> _
    Public Overridable Property QuerySaveID() As Integer
        Get
            ' Return the value from the private variable
            Return _QuerySaveID
        End Get
        Set(ByVal Value As Integer)
            ' Set the value only if it is different to the stored value
            If _QuerySaveID = Value Then Exit Property
            ' ValueChanged must run before the assignment because it is handed the old value
            ' straight from the field; moved below, it would receive the new value twice. Every
            ' setter below keeps this order.
            ValueChanged("QuerySaveID", _QuerySaveID, Value)
            ' Save the value to the private variable
            _QuerySaveID = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent QuerySaveIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    Protected _QuerySaveID As Integer = 0


    <DBColumn(True, System.Data.DbType.Int32, _
    Description:="ID from tblQuerySaveHeader that this record is linked to.", _
    NativeType:="int", _
    ColumnName:="QuerySaveHeaderID", _
    MaxLength:=4), _
    Category("Database Fields"), Description("ID from tblQuerySaveHeader that this record is linked to.")> _
    Public Overridable Property QuerySaveHeaderID() As Integer
        Get
            ' Return the value from the private variable
            Return _QuerySaveHeaderID
        End Get
        Set(ByVal Value As Integer)
            ' Set the value only if it is different to the stored value
            If _QuerySaveHeaderID = Value Then Exit Property
            ValueChanged("QuerySaveHeaderID", _QuerySaveHeaderID, Value)
            ' Save the value to the private variable
            _QuerySaveHeaderID = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent QuerySaveHeaderIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    Protected _QuerySaveHeaderID As Integer = 0


    <DBColumn(True, System.Data.DbType.AnsiString, _
    Description:="Associated Table Name for Storage", _
    NativeType:="varchar", _
    ColumnName:="SourceTableName", _
    MaxLength:=50), _
    Category("Database Fields"), Description("Associated Table Name for Storage")> _
    Public Overridable Property SourceTableName() As String
        Get
            ' Return the value from the private variable
            Return _SourceTableName
        End Get
        Set(ByVal Value As String)
            ' Set the value only if it is different to the stored value
            If _SourceTableName = Value Then Exit Property
            ' Validate Incoming Value Length does not Exceed Field Length
            If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' The length check above runs on the untrimmed value, so 48 characters plus 3 trailing
            ' spaces (51) throw even though the trimmed 48 would fit. ValueChanged is given the
            ' untrimmed Value, while the field stores the trimmed one.
            ValueChanged("SourceTableName", _SourceTableName, Value)
            ' Save the value to the private variable
            _SourceTableName = Value.Trim

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Starts as String.Empty, and the setter never stores Nothing: VB compares Nothing as equal to
    ''' an empty string, so Nothing is ignored while the field is empty, and otherwise Value.Length
    ''' throws before anything is stored.
    ''' </summary>
    Protected _SourceTableName As String = String.Empty


    <DBColumn(True, System.Data.DbType.Int32, _
    Description:="Primary key value of source table this affects", _
    NativeType:="int", _
    ColumnName:="SourceTableID", _
    MaxLength:=4, _
    DefaultValue:="((0))"), _
    Category("Database Fields"), Description("Primary key value of source table this affects")> _
    Public Overridable Property SourceTableID() As Integer
        Get
            ' Return the value from the private variable
            Return _SourceTableID
        End Get
        Set(ByVal Value As Integer)
            ' Set the value only if it is different to the stored value
            If _SourceTableID = Value Then Exit Property
            ValueChanged("SourceTableID", _SourceTableID, Value)
            ' Save the value to the private variable
            _SourceTableID = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Class default 0 matches the column default ((0)), so an unset value and a database-defaulted
    ''' value agree.
    ''' </summary>
    Protected _SourceTableID As Integer = 0


    <DBColumn(True, System.Data.DbType.Int32, _
    Description:="Link to QueryID associated with this QuerySave field (in tblQuery)", _
    NativeType:="int", _
    ColumnName:="QueryID", _
    MaxLength:=4), _
    Category("Database Fields"), Description("Link to QueryID associated with this QuerySave field (in tblQuery)")> _
    Public Overridable Property QueryID() As Integer
        Get
            ' Return the value from the private variable
            Return _QueryID
        End Get
        Set(ByVal Value As Integer)
            ' Set the value only if it is different to the stored value
            If _QueryID = Value Then Exit Property
            ValueChanged("QueryID", _QueryID, Value)
            ' Save the value to the private variable
            _QueryID = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    Protected _QueryID As Integer = 0


    <DBColumn(True, System.Data.DbType.Int32, _
    Description:="Link to Specific Query Field ID affected", _
    NativeType:="int", _
    ColumnName:="QueryFieldID", _
    MaxLength:=4, _
    DefaultValue:="((0))"), _
    Category("Database Fields"), Description("Link to Specific Query Field ID affected")> _
    Public Overridable Property QueryFieldID() As Integer
        Get
            ' Return the value from the private variable
            Return _QueryFieldID
        End Get
        Set(ByVal Value As Integer)
            ' Set the value only if it is different to the stored value
            If _QueryFieldID = Value Then Exit Property
            ValueChanged("QueryFieldID", _QueryFieldID, Value)
            ' Save the value to the private variable
            _QueryFieldID = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent QueryFieldIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Class default 0 matches the column default ((0)).
    ''' </summary>
    Protected _QueryFieldID As Integer = 0


    <DBColumn(True, System.Data.DbType.AnsiString, _
    Description:="Value To Store", _
    NativeType:="varchar", _
    ColumnName:="EnteredValue", _
    MaxLength:=-1), _
    Category("Database Fields"), Description("Value To Store")> _
    Public Overridable Property EnteredValue() As String
        Get
            ' Return the value from the private variable
            Return _EnteredValue
        End Get
        Set(ByVal Value As String)
            ' Set the value only if it is different to the stored value
            If _EnteredValue = Value Then Exit Property
            ' MaxLength -1 marks a varchar(max) column, so unlike SourceTableName there is no
            ' length check here. A Nothing value is ignored while the field is empty and otherwise
            ' fails on Value.Trim before anything is stored.
            ValueChanged("EnteredValue", _EnteredValue, Value)
            ' Save the value to the private variable
            _EnteredValue = Value.Trim

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent EnteredValueChanged(Me, EventArgs.Empty)
        End Set
    End Property
    Protected _EnteredValue As String = String.Empty


    ''' <summary>
    ''' Compared with =, so assigning the value already held raises no event and no ValueChanged
    ''' call.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, _
    Description:="Date this field was signed by the appropriate party.", _
    NativeType:="datetime", _
    ColumnName:="SignedDate", _
    MaxLength:=8), _
    Category("Database Fields"), Description("Date this field was signed by the appropriate party.")> _
    Public Overridable Property SignedDate() As DateTime
        Get
            ' Return the value from the private variable
            Return _SignedDate
        End Get
        Set(ByVal Value As DateTime)
            ' Set the value only if it is different to the stored value
            If _SignedDate = Value Then Exit Property
            ValueChanged("SignedDate", _SignedDate, Value)
            ' Save the value to the private variable
            _SignedDate = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent SignedDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, not a null. That value lies below the range of
    ''' the SQL Server datetime column, and setting MinValue again is ignored by the equality check.
    ''' </summary>
    Protected _SignedDate As DateTime = Nothing


    <DBColumn(True, System.Data.DbType.Int32, _
    Description:="The user/party id that created this record", _
    NativeType:="int", _
    ColumnName:="CreateByUserID", _
    MaxLength:=4, _
    DefaultValue:="((0))"), _
    Category("Database Fields"), Description("The user/party id that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            ' Return the value from the private variable
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Set the value only if it is different to the stored value
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            ' Save the value to the private variable
            _CreateByUserID = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Class default 0 matches the column default ((0)).
    ''' </summary>
    Protected _CreateByUserID As Integer = 0


    <DBColumn(True, System.Data.DbType.DateTime, _
    Description:="Date and Time of Record Creation", _
    NativeType:="datetime", _
    ColumnName:="CreateDate", _
    MaxLength:=8, _
    DefaultValue:="(getdate())"), _
    Category("Database Fields"), Description("Date and Time of Record Creation")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            ' Return the value from the private variable
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' Set the value only if it is different to the stored value
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            ' Save the value to the private variable
            _CreateDate = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The getdate() default applies only in the database; in memory a new record holds
    ''' DateTime.MinValue until the property is set.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing


    <DBColumn(True, System.Data.DbType.Int32, _
    Description:="Party ID that last modified this record.", _
    NativeType:="int", _
    ColumnName:="ModifyByUserID", _
    MaxLength:=4, _
    DefaultValue:="((0))"), _
    Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            ' Return the value from the private variable
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Set the value only if it is different to the stored value
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            ' Save the value to the private variable
            _ModifyByUserID = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    Protected _ModifyByUserID As Integer = 0


    <DBColumn(True, System.Data.DbType.DateTime, _
    Description:="The last date/time this record was modified.", _
    NativeType:="datetime", _
    ColumnName:="ModifyDate", _
    MaxLength:=8, _
    DefaultValue:="(getdate())"), _
    Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            ' Return the value from the private variable
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Set the value only if it is different to the stored value
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            ' Save the value to the private variable
            _ModifyDate = Value

            ' Fire Event Changed if Not Suppressing (Which is generally the case when setting a field in Init()
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Same as CreateDate: the database default does not reach this field, which starts at
    ''' DateTime.MinValue.
    ''' </summary>
    Protected _ModifyDate As DateTime = Nothing

#End Region

#End Region

End Class
