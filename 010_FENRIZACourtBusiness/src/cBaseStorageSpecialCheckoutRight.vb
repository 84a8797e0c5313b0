Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region "--- INHERITED BUSINESS OBJECT CLASS---"
''' <summary>
''' Abstract base row for tblStorageSpecialCheckoutRight. It links one storage record (StorageType
''' plus StorageID) to the RightID needed to check it out. ParentStorageType and ParentStorageID
''' hold the storage record the right was passed down from. Each table field has a DBColumn property
''' whose setter reports the change and raises its own Changed event.
''' </summary>
<Serializable(), FENRIZATableInfo("tblStorageSpecialCheckoutRight", "Stores the rights needed to access storage locations/containers/items.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageSpecialCheckoutRight", CollectionClassName:="cStorageSpecialCheckoutRights", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Stores the rights needed to access storage locations/containers/items. - Individual Row Class for the tblStorageSpecialCheckoutRight Table")>
Public MustInherit Class cBaseStorageSpecialCheckoutRight
    Inherits FENRIZABaseClassItem

#Region "GlobalClass"
#Region "   --- Local Global Variable    ---"
    Protected _GlobalClass As cGlobal = Nothing
#End Region
#Region "   --- House Keeping Code       ---"
    ''' <summary>
    ''' Returns the instance's own cGlobal when one was given. Otherwise it falls back to
    ''' GlobalsShared, so callers never get Nothing from an instance that holds no global of its
    ''' own.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property
#End Region
#End Region

#Region "Local Variables"
#Region "   --- Primary Key(s)           ---"
    Protected _StorageSpecialCheckoutRightID As Integer = 0
#End Region
#Region "   --- Field(s)                 ---"
    ''' <summary>
    ''' denotes the parent storage type (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem) of this record
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _StorageType As Int16 = 0
    ''' <summary>
    ''' ID of the coresponding table(from storage type)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _StorageID As Integer = 0
    ''' <summary>
    ''' If populated, will be the storage type of the storage record that 'caused' this record to be created  (the special checkout rights are inherited by child containers/items). (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _ParentStorageType As Int16 = 0
    ''' <summary>
    ''' ID of the coresponding table(from parentstoragetype)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _ParentStorageID As Integer = 0
    ''' <summary>
    ''' The parent item's description
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _ParentDescription As String = String.Empty
    ''' <summary>
    ''' The rightID from tblRight to which the person checking out the item (denoted by storagetype and storageid) should have access. 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _RightID As Integer = 0
    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _CreateDate As Date = Date.MinValue
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected _ModifyDate As Date = Date.MinValue
#End Region
#End Region

#Region "New/Initialization Code"
    ''' <summary>
    ''' This is used when creating a brand new Item.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A pGlobal that is Nothing or is the shared instance is not stored. GlobalClass then
        ' keeps resolving to GlobalsShared, and only a distinct global is held per instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' Same rule for the database: _DB_ is set here only for a non-shared, non-null pDB. Any
        ' other value is left to MyBase.New.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Runs after _GlobalClass and _DB_ are assigned, so Init and any override of it can
        ' already see the instance's own global and database.
        Init()
    End Sub
    ''' <summary>
    ''' (used when loading the rows from the data table or retrieving data from memory once it is loaded)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' The parameterless path used when loading rows also runs Init. Both constructors
        ' therefore leave _HasChildTable False.
        Init()
    End Sub
    Public Overrides Sub Init()
        MyBase.Init()
        ' This row type has no child table. The flag is set after MyBase.Init so the base cannot
        ' overwrite it.
        _HasChildTable = False
    End Sub
#End Region

#Region "Parentage Code"
#Region "   --- Parent Class Info        ---"
    ''' <summary>
    ''' Returns the parent class which created this class object.
    ''' </summary>
    ''' <value>cStorageSpecialCheckoutRights</value>
    ''' <returns>cStorageSpecialCheckoutRights</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentStorageSpecialCheckoutRights() As cStorageSpecialCheckoutRights
        Get
            ' Gives Nothing when there is no ParentCollection. An InvalidCastException is thrown
            ' if the parent collection is some other type.
            Return CType(Me.ParentCollection, cStorageSpecialCheckoutRights)
        End Get
    End Property
#End Region
#End Region

#Region "Non-Table Related Properties"
    ''' <summary>
    ''' A property for the unique identifier of this data, currently mapping to the ID column in the database
    ''' </summary>
    ''' <remarks>Intended for code compatibility with the need to map GetByPrimaryKey(ID) to
    ''' a class's Primary Key, and necessary when creating filters within a ReLoadCollection call in a child table</remarks>
    Public Overrides Property ID() As Integer
        Get
            ' ID and StorageSpecialCheckoutRightID share one backing field, so either property
            ' reads the same key.
            Return _StorageSpecialCheckoutRightID
        End Get
        Set(value As Integer)
            ' Unlike the StorageSpecialCheckoutRightID setter, this writes the field directly. It
            ' calls no ValueChanged and raises no StorageSpecialCheckoutRightIDChanged.
            _StorageSpecialCheckoutRightID = value
        End Set
    End Property
#End Region

#Region "Field Change Events"
    ''' <summary>
    ''' Event fired when the value in the "StorageSpecialCheckoutRightID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""StorageSpecialCheckoutRightID"" property changes."), Category("Field Change Events")>
    Public Event StorageSpecialCheckoutRightIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "StorageType" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""StorageType"" property changes."), Category("Field Change Events")>
    Public Event StorageTypeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "StorageID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""StorageID"" property changes."), Category("Field Change Events")>
    Public Event StorageIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ParentStorageType" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ParentStorageType"" property changes."), Category("Field Change Events")>
    Public Event ParentStorageTypeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ParentStorageID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ParentStorageID"" property changes."), Category("Field Change Events")>
    Public Event ParentStorageIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ParentDescription" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ParentDescription"" property changes."), Category("Field Change Events")>
    Public Event ParentDescriptionChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "RightID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""RightID"" property changes."), Category("Field Change Events")>
    Public Event RightIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")>
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Database Table Properties"
    ''' <summary>
    ''' Primary key for tblStorageSpecialCheckoutRight
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblStorageSpecialCheckoutRight", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageSpecialCheckoutRightID"), Description("Primary key for tblStorageSpecialCheckoutRight"), Category("Database Fields")>
    Public Overridable Property StorageSpecialCheckoutRightID() As Integer
        Get
            Return _StorageSpecialCheckoutRightID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value returns here. Nothing is reported and no event fires.
            ' Every setter below follows this same pattern.
            If _StorageSpecialCheckoutRightID = Value Then Return
            ' Called before the field is overwritten, so the old and new values are both passed
            ' while the field still holds the old one.
            ValueChanged("StorageSpecialCheckoutRightID", _StorageSpecialCheckoutRightID, Value)
            _StorageSpecialCheckoutRightID = Value
            ' When _bSuppressDirty is set, only the Changed event is skipped. ValueChanged has
            ' already run and the new value is stored.
            If _bSuppressDirty Then Return
            RaiseEvent StorageSpecialCheckoutRightIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' denotes the parent storage type (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem) of this record
    ''' </summary>
    ''' <value>Int16</value>
    ''' <returns>Int16</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="denotes the parent storage type (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem) of this record", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="StorageType"), Description("denotes the parent storage type (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem) of this record"), Category("Database Fields")>
    Public Overridable Property StorageType() As Int16
        Get
            Return _StorageType
        End Get
        Set(ByVal Value As Int16)
            ' Values outside 1 to 3 are not rejected here. Any Int16 is stored as given.
            If _StorageType = Value Then Return
            ValueChanged("StorageType", _StorageType, Value)
            _StorageType = Value
            If _bSuppressDirty Then Return
            RaiseEvent StorageTypeChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' ID of the coresponding table(from storage type)
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the coresponding table(from storage type)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageID"), Description("ID of the coresponding table(from storage type)"), Category("Database Fields")>
    Public Overridable Property StorageID() As Integer
        Get
            Return _StorageID
        End Get
        Set(ByVal Value As Integer)
            If _StorageID = Value Then Return
            ValueChanged("StorageID", _StorageID, Value)
            _StorageID = Value
            If _bSuppressDirty Then Return
            RaiseEvent StorageIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' If populated, will be the storage type of the storage record that 'caused' this record to be created  (the special checkout rights are inherited by child containers/items). (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem)
    ''' </summary>
    ''' <value>Int16</value>
    ''' <returns>Int16</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="If populated, will be the storage type of the storage record that 'caused' this record to be created  (the special checkout rights are inherited by child containers/items). (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem)", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="ParentStorageType"), Description("If populated, will be the storage type of the storage record that 'caused' this record to be created  (the special checkout rights are inherited by child containers/items). (1 = tblStorageLocation; 2 = tblStorageContainer; 3 = tblStorageItem)"), Category("Database Fields")>
    Public Overridable Property ParentStorageType() As Int16
        Get
            ' Stays 0 unless a value is assigned.
            Return _ParentStorageType
        End Get
        Set(ByVal Value As Int16)
            If _ParentStorageType = Value Then Return
            ValueChanged("ParentStorageType", _ParentStorageType, Value)
            _ParentStorageType = Value
            If _bSuppressDirty Then Return
            RaiseEvent ParentStorageTypeChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' ID of the coresponding table(from parentstoragetype)
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the coresponding table(from parentstoragetype)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ParentStorageID"), Description("ID of the coresponding table(from parentstoragetype)"), Category("Database Fields")>
    Public Overridable Property ParentStorageID() As Integer
        Get
            Return _ParentStorageID
        End Get
        Set(ByVal Value As Integer)
            If _ParentStorageID = Value Then Return
            ValueChanged("ParentStorageID", _ParentStorageID, Value)
            _ParentStorageID = Value
            If _bSuppressDirty Then Return
            RaiseEvent ParentStorageIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The parent item's description
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The parent item's description", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ParentDescription"), Description("The parent item's description"), Category("Database Fields")>
    Public Overridable Property ParentDescription() As String
        Get
            Return _ParentDescription
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string. Assigning Nothing
            ' while the field is empty returns here. Otherwise a Nothing Value is stored below as
            ' an empty string.
            If _ParentDescription = Value Then Return
            ' This receives the untrimmed Value, while the field stores the trimmed one.
            ValueChanged("ParentDescription", _ParentDescription, Value)
            ' The stored value is trimmed, but the comparison above uses the raw Value. Example:
            ' assigning "  Box 4 " stores "Box 4". Assigning "Box 4" next returns early. Assigning
            ' "  Box 4 " again does not match "Box 4", so ValueChanged and the event run again,
            ' though the stored text stays "Box 4".
            _ParentDescription = If(Value, String.Empty).Trim()
            If _bSuppressDirty Then Return
            RaiseEvent ParentDescriptionChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The rightID from tblRight to which the person checking out the item (denoted by storagetype and storageid) should have access. 
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The rightID from tblRight to which the person checking out the item (denoted by storagetype and storageid) should have access. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RightID"), Description("The rightID from tblRight to which the person checking out the item (denoted by storagetype and storageid) should have access. "), Category("Database Fields")>
    Public Overridable Property RightID() As Integer
        Get
            Return _RightID
        End Get
        Set(ByVal Value As Integer)
            If _RightID = Value Then Return
            ValueChanged("RightID", _RightID, Value)
            _RightID = Value
            If _bSuppressDirty Then Return
            RaiseEvent RightIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Description("Party ID that created this record"), Category("Database Fields")>
    Public Overridable Property CreateByUserID() As Integer
        Get
            ' Starts at 0. The column's database default is also 0.
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Return
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If _bSuppressDirty Then Return
            RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Description("The date/time this record was created."), Category("Database Fields")>
    Public Overridable Property CreateDate() As Date
        Get
            ' Date.MinValue is the in-memory default until a value is assigned. The column's
            ' database default is getdate().
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares ticks only and ignores Kind. A local and a UTC value with the
            ' same ticks count as equal, and this returns early.
            If _CreateDate = Value Then Return
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If _bSuppressDirty Then Return
            RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Description("Party ID that last modified this record."), Category("Database Fields")>
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Return
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If _bSuppressDirty Then Return
            RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Description("The last date/time this record was modified."), Category("Database Fields")>
    Public Overridable Property ModifyDate() As Date
        Get
            ' Date.MinValue until assigned, as with CreateDate.
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate = Value Then Return
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If _bSuppressDirty Then Return
            RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

#End Region


''' <summary>
''' The base class is disposed first, then the instance global is dropped. After this, GlobalClass
''' returns GlobalsShared.
''' </summary>
Protected Overrides Sub Dispose(disposing As Boolean)
MyBase.Dispose(disposing)
' Only the reference is cleared. The cGlobal object itself is not disposed here.
Me._GlobalClass = Nothing
End Sub

End Class
#End Region
