Imports System
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cAppealRecordEntry objects for tblAppealRecordEntry Table - Holds information about the record entries in an appeal record.
''' </summary>
<Serializable(), FENRIZATableInfo("tblAppealRecordEntry", "Holds information about the record entries in an appeal record.", FENRIZATableInfo.eClassType.ForeignParent, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAppealRecordEntry", CollectionClassName:="cAppealRecordEntries", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cAppealRecordEntry objects for tblAppealRecordEntry Table - Holds information about the record entries in an appeal record.")> _
Public MustInherit Class cBaseAppealRecordEntries
    Inherits FENRIZABaseClassCollection(Of cAppealRecordEntry)
#Region " Class Methods, Variables, Constructors, Disposers, ByVal Methods, and Shared Methods "
    ''' <summary>
    ''' Nothing here means the instance uses CourtDataLayer.GlobalsShared; see GlobalClass.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Set only through ParentAppeal, so it stays Nothing unless a caller assigns it.
    ''' </summary>
    Protected _FKP_Appeal As cAppeal = Nothing

    ''' <summary>
    ''' The shared globals are looked up on each read, so an instance without its own globals sees
    ''' the current CourtDataLayer.GlobalsShared even if that changes after construction.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' pGlobal and pDB are stored only when they are not Nothing and differ from the shared
    ''' instances. Passing Nothing or the shared objects leaves the instance on the defaults.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
        ' Init runs last in both constructors, after the globals and database fields are settled.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#Region " Loaders "
    ''' <summary>
    '''  Load a collection based on the PK_tblAppealRecordEntry index on the AppealRecordEntryID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pAppealRecordEntryID">AppealRecordEntryID</param>
    ''' <returns>Number of objects loaded.</returns>
    <IndexInfoItem("PK_tblAppealRecordEntry", "", True, True, True, "tblAppealRecordEntry", "AppealRecordEntryID"), Description("Load a collection based on the PK_tblAppealRecordEntry index on the AppealRecordEntryID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByAppealRecordEntryID(ByVal pAppealRecordEntryID As Int32) As Integer
        ' Only the key value is sent as a parameter; the field list and table name come from this
        ' class. WITH (NOLOCK) reads without shared locks, so rows from uncommitted transactions
        ' can be returned.
        Dim strSQL As String = "SELECT " + GetCSVListofDBFields() + " FROM " + Me.GetTableName() + " WITH (NOLOCK) WHERE AppealRecordEntryID = @AppealRecordEntryID"
        Dim Command As Common.DbCommand = _DB.GetCommand(strSQL)
        command.Parameters.Add(_DB.Param("@AppealRecordEntryID", pAppealRecordEntryID))
        ' Load returns the count of objects loaded; on the primary key this is 0 or 1.
        Dim iRet As Integer = Load(Command)
        command.Dispose()
        Return iRet
    End Function

    ''' <summary>
    '''  Load a collection based on the IX_tblAppealRecordEntry_AppealID index on the AppealID column
    ''' </summary>
    ''' <param name="pAppealID">AppealID</param>
    ''' <returns>Number of objects loaded.</returns>
    <IndexInfoItem("IX_tblAppealRecordEntry_AppealID", "", False, False, False, "tblAppealRecordEntry", "AppealID"), Description("Load a collection based on the IX_tblAppealRecordEntry_AppealID index on the AppealID column"), Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByAppealID(ByVal pAppealID As Int32) As Integer
        ' AppealID is not unique, so this can load every entry of one appeal, or none for an
        ' unknown ID.
        Dim strSQL As String = "SELECT " + GetCSVListofDBFields() + " FROM " + Me.GetTableName() + " WITH (NOLOCK) WHERE AppealID = @AppealID"
        Dim Command As Common.DbCommand = _DB.GetCommand(strSQL)
        command.Parameters.Add(_DB.Param("@AppealID", pAppealID))
        Dim iRet As Integer = Load(Command)
        command.Dispose()
        Return iRet
    End Function
#End Region

#Region " ByVal "
    ''' <summary>
    '''  Get an object in this collection based on the PK_tblAppealRecordEntry index on the AppealRecordEntryID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pAppealRecordEntryID">AppealRecordEntryID</param>
    ''' <returns>Object reference or Nothing</returns>
    <Description("Get an object in this collection based on the PK_tblAppealRecordEntry index on the AppealRecordEntryID column (PRIMARY KEY)"), Category("IndexBasedGetBy")>
    Public Overridable Function GetByAppealRecordEntryID(ByVal pAppealRecordEntryID As Int32) As cAppealRecordEntry
        ' Searches only the items already in this collection and returns Nothing when none
        ' matches, so a Load method must run first.
        Return GetItemByFieldValue("AppealRecordEntryID", pAppealRecordEntryID)
    End Function

    ''' <summary>
    '''  Get an object in this collection based on the IX_tblAppealRecordEntry_AppealID index on the AppealID column
    ''' </summary>
    ''' <param name="pAppealID">AppealID</param>
    ''' <returns>Object reference or Nothing</returns>
    <Description("Get an object in this collection based on the IX_tblAppealRecordEntry_AppealID index on the AppealID column"), Category("IndexBasedGetBy")>
    Public Overridable Function GetByAppealID(ByVal pAppealID As Int32) As cAppealRecordEntry
        ' Several loaded entries can share one AppealID, yet this returns a single item.
        Return GetItemByFieldValue("AppealID", pAppealID)
    End Function

    ''' <summary>
    '''  Returns a Single cAppeal Item from tblAppeal ((tblAppeal table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>cAppeal</value>
    ''' <returns>cAppeal</returns>
    ''' <remarks>(tblAppeal table has no MS_Description extended property!</remarks>
    <Description("Returns a Single cAppeal Item from tblAppeal ((tblAppeal table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblAppealRecordEntry", "AppealID", "tblAppealRecordEntry", "AppealID", ParentLink:=True, CascadeSave:=True), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)>
    Public Overridable Property ParentAppeal() As cAppeal
        Get
            ' Nothing unless a caller set it.
            Return _FKP_Appeal
        End Get
        Set(value As cAppeal)
            _FKP_Appeal = value
        End Set
    End Property
#End Region

#End Region

    ''' <summary>
    ''' Dispose of this object's resources.
    ''' </summary>
    ''' <param name="disposing">A boolean value indicating whether or not to dispose managed resources;
    ''' managed resources should be disposed only when this method is called by the
    ''' user's code, not in the class's finalizer.</param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base is disposed first. Clearing the references afterwards stops this collection
        ' from keeping the appeal and globals reachable.
        MyBase.Dispose(disposing)
        _FKP_Appeal = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
''' <summary>
''' Holds information about the record entries in an appeal record. - Individual Row Class for the tblAppealRecordEntry Table
''' </summary>
<Serializable(), FENRIZATableInfo("tblAppealRecordEntry", "Holds information about the record entries in an appeal record.", FENRIZATableInfo.eClassType.ForeignParent, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAppealRecordEntry", CollectionClassName:="cAppealRecordEntries", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Holds information about the record entries in an appeal record. - Individual Row Class for the tblAppealRecordEntry Table")> _
Public MustInherit Class cBaseAppealRecordEntry
    Inherits FENRIZABaseClassItem

#Region " Class Methods, Variables, Constructors, Disposers, ByVal Methods, and Shared Methods "
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Every field starts at 0 or DateTime.MinValue, and a caller reads these until a value is
    ''' assigned.
    ''' </summary>
    Protected _AppealRecordEntryID As Int32 = 0
    Protected _AppealID As Int32 = 0
    Protected _EntryType As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' This row type has no child table. The flag is cleared after MyBase.Init, so nothing the
        ' base call does can leave it set.
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value>cAppealRecordEntries</value>
    ''' <returns>cAppealRecordEntries</returns>
    <Description("Parent Type Collection, if Available"), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)>
    Public Overridable ReadOnly Property ParentAppealRecordEntries() As cAppealRecordEntries
        Get
            ' Returns Nothing when there is no parent collection. CType throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(Me.ParentCollection, cAppealRecordEntries)
        End Get
    End Property

#End Region

#Region " ID "
    ''' <summary>
    ''' ID reads and writes the same field as AppealRecordEntryID. Its setter skips the equality
    ''' check, ValueChanged and the change event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _AppealRecordEntryID
        End Get
        Set(ByVal value As Integer)
            _AppealRecordEntryID = value
        End Set
    End Property

#End Region

#Region " Columns "
    ''' <summary>
    ''' Event fired when the value in the "AppealRecordEntryID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""AppealRecordEntryID"" property changes."), Category("Field Change Events")> _
    Public Event AppealRecordEntryIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "AppealID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""AppealID"" property changes."), Category("Field Change Events")> _
    Public Event AppealIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "EntryType" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""EntryType"" property changes."), Category("Field Change Events")> _
    Public Event EntryTypeChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Primary key/identity field for tblAppealRecordEntry.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    ''' <remarks>Primary key/identity field for tblAppealRecordEntry.</remarks>
    <Description("Primary key/identity field for tblAppealRecordEntry."), DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblAppealRecordEntry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AppealRecordEntryID"), Category("Database Fields")> _
    Public Overridable Property AppealRecordEntryID() As Int32
        Get
            Return _AppealRecordEntryID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value exits early, so no change is recorded and no event
            ' fires.
            If _AppealRecordEntryID = Value Then Exit Property
            ' ValueChanged gets the old value before the field is overwritten.
            ValueChanged("AppealRecordEntryID", _AppealRecordEntryID, Value)
            _AppealRecordEntryID = Value
            ' The event is raised only while _bSuppressDirty is False. ValueChanged runs either
            ' way.
            If (Not _bSuppressDirty) Then RaiseEvent AppealRecordEntryIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The ID from tblAppeal to which this record is attached.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    ''' <remarks>The ID from tblAppeal to which this record is attached.</remarks>
    <Description("The ID from tblAppeal to which this record is attached."), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblAppeal to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AppealID"), Category("Database Fields")> _
    Public Overridable Property AppealID() As Int32
        Get
            Return _AppealID
        End Get
        Set(ByVal Value As Int32)
            ' Same rule as AppealRecordEntryID: an equal value records nothing and raises no
            ' event.
            If _AppealID = Value Then Exit Property
            ValueChanged("AppealID", _AppealID, Value)
            _AppealID = Value
            If (Not _bSuppressDirty) Then RaiseEvent AppealIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' cIndexEntry.enumRecordEntryType 0 = document,1 = volume,2 = casenumber,3 = indexheader,4 = recordheader,5 = colheader,6 = transcript
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    ''' <remarks>cIndexEntry.enumRecordEntryType 0 = document,1 = volume,2 = casenumber,3 = indexheader,4 = recordheader,5 = colheader,6 = transcript</remarks>
    <Description("cIndexEntry.enumRecordEntryType 0 = document,1 = volume,2 = casenumber,3 = indexheader,4 = recordheader,5 = colheader,6 = transcript"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="cIndexEntry.enumRecordEntryType 0 = document,1 = volume,2 = casenumber,3 = indexheader,4 = recordheader,5 = colheader,6 = transcript", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EntryType"), Category("Database Fields")> _
    Public Overridable Property EntryType() As Int32
        Get
            Return _EntryType
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted. The setter does not limit values to the 0-6 types listed
            ' above.
            If _EntryType = Value Then Exit Property
            ValueChanged("EntryType", _EntryType, Value)
            _EntryType = Value
            If (Not _bSuppressDirty) Then RaiseEvent EntryTypeChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    ''' <remarks>Party ID that created this record.</remarks>
    <Description("Party ID that created this record."), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' The field starts at 0, which matches the column default of ((0)), so setting 0 on a
            ' new entry records no change.
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If (Not _bSuppressDirty) Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>The date/time this record was created.</remarks>
    <Description("The date/time this record was created."), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only, so a value that differs from the current one
            ' only in Kind exits here with no change recorded.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If (Not _bSuppressDirty) Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <Description("Party ID that last modified this record."), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If (Not _bSuppressDirty) Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <Description("The last date/time this record was modified."), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If (Not _bSuppressDirty) Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Dispose of this object's resources.
    ''' </summary>
    ''' <param name="disposing">A boolean value indicating whether or not to dispose managed resources;
    ''' managed resources should be disposed only when this method is called by the
    ''' user's code, not in the class's finalizer.</param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' This class holds only the globals reference, so that is the one field cleared after the
        ' base dispose.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
