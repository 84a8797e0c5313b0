Imports System.Collections.ObjectModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Abstract base for one tblService row. Each field setter records the change through ValueChanged
''' and raises that field's Changed event unless _bSuppressDirty is set.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblService", "Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cService", CollectionClassName:="cServices", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services - Individual Row Class for the tblService Table")> _
Public MustInherit Class cBaseService
    Inherits FENRIZABaseClassItem
#Region "Class Variables"
    Protected _GlobalClass As cGlobal = Nothing
    Protected _ServiceID As Integer = 0
    Protected _ServiceName As String = String.Empty
    Protected _ServiceDescription As String = String.Empty
    Protected _Active As Boolean = False
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Date.MinValue stands for "not set" until a value is loaded or assigned.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue


#End Region
    ''' <summary>
    ''' Falls back to the shared globals whenever no separate instance was passed to the
    ''' constructor.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' A private copy is kept only when it differs from the shared instance. Passing Nothing or
        ' the shared object leaves _GlobalClass empty, so GlobalClass resolves through the
        ' fallback.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is overwritten only for a non-shared, non-Nothing database. Otherwise whatever
        ' MyBase.New(pDB) set up is kept.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs after the globals and database are assigned, so it sees the final values.
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Marks this row as owning child rows in tblServiceSetting, exposed through
        ' ServiceSettings.
        Me._HasChildTable = True
    End Sub

    <Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentServices() As cServices
        Get
            ' Returns Nothing when the item has no parent collection. DirectCast throws
            ' InvalidCastException if the parent is some other collection type.
            Return DirectCast(Me.ParentCollection, cServices)
        End Get
    End Property

    ''' <summary>
    ''' Unlike ServiceID, this setter writes the field directly. It does not call ValueChanged,
    ''' raises no event and keeps any cached ServiceSettings.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _ServiceID
        End Get
        Set(ByVal value As Integer)
            _ServiceID = value
        End Set
    End Property

#Region "DB Fields and Properties"
    ''' <summary>Primary Key</summary>
    '''<remarks>PrimaryKey, DataBase Type int, Max Length 4</remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ServiceID")> _
     <System.ComponentModel.Description("Primary Key"), System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property ServiceID() As Integer
        Get
            Return _ServiceID
        End Get
        Set(ByVal value As Integer)
            If _ServiceID <> value Then
                ' The cached settings belong to the old key. Clearing them makes the next
                ' ServiceSettings access reload rows for the new ServiceID.
                Me._FKT_ServiceSettings = Nothing
                ' Must run before the assignment so the old value is still available to pass.
                ValueChanged("ServiceID", _ServiceID, value)
                _ServiceID = value
                ' With _bSuppressDirty set, the change is still passed to ValueChanged and only
                ' the event is skipped.
                If Not _bSuppressDirty Then
                    RaiseEvent ServiceIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Name of the service
    ''' </summary>
    '''<remarks>
    ''' Contains the name of the service listed in tblService
    ''' AllowNulls, DataBase Type varchar, Max Length 100
    ''' </remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of the service", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ServiceName")> _
     <System.ComponentModel.Description("Name of the service"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ServiceName() As String
        Get
            Return _ServiceName
        End Get
        Set(ByVal value As String)
            ' The raw value is compared with the stored trimmed value, so " A" against a stored
            ' "A" still counts as a change. A Nothing value equals an empty stored name; against a
            ' non-empty name, an empty name is stored, clearing the column.
            If _ServiceName <> value Then
                ' The length is checked before trimming. A 101-character value with a trailing
                ' space throws even though the trimmed text would fit in 100.
                If value IsNot Nothing AndAlso value.Length > 100 Then
                    Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the untrimmed value, while the field stores the trimmed
                ' one.
                Me.ValueChanged("ServiceName", _ServiceName, value)
                _ServiceName = If(value Is Nothing, String.Empty, value.Trim)
                If Not _bSuppressDirty Then
                    RaiseEvent ServiceNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Description of the operations the service performs
    ''' </summary>
    '''<remarks>
    ''' Contains the description of the operations the service performs
    ''' AllowNulls, DataBase Type varchar, Max Length 255
    ''' </remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the operations the service performs", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ServiceDescription")> _
     <System.ComponentModel.Description("Description of the operations the service performs"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ServiceDescription() As String
        Get
            Return _ServiceDescription
        End Get
        Set(ByVal value As String)
            If _ServiceDescription <> value Then
                ' Same rule as ServiceName with a limit of 255: the untrimmed length is checked,
                ' and a Nothing value stores an empty description.
                If value IsNot Nothing AndAlso value.Length > 255 Then
                    Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("ServiceDescription", _ServiceDescription, value)
                ' Stored trimmed, so reading the property back can differ from what was assigned.
                _ServiceDescription = If(value Is Nothing, String.Empty, value.Trim)
                If Not _bSuppressDirty Then
                    RaiseEvent ServiceDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Is the selected service Active
    ''' </summary>
    '''<remarks>
    ''' Indicates if the selected service is active or inactive.
    ''' AllowNulls, DataBase Type bit, Max Length 1
    ''' </remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Is the selected service Active", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
     <System.ComponentModel.Description("Is the selected service Active"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            If _Active <> value Then
                Me.ValueChanged("Active", _Active, value)
                _Active = value
                If Not _bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    '''<remarks>
    ''' Party ID that created this record.
    ''' AllowNulls, DataBase Type int, Max Length 4
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
     <System.ComponentModel.Description("Party ID that created this record."), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    '''<remarks>
    ''' The date/time this record was created.
    ''' AllowNulls, DataBase Type datetime, Max Length 8
    ''' </remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
     <System.ComponentModel.Description("The date/time this record was created."), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate <> value Then
                Me.ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    '''<remarks>
    ''' Party ID that last modified this record.
    ''' AllowNulls, DataBase Type int, Max Length 4
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
     <System.ComponentModel.Description("Party ID that last modified this record."), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    '''<remarks>
    ''' The last date/time this record was modified.
    ''' AllowNulls, DataBase Type datetime, Max Length 8
    ''' </remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
     <System.ComponentModel.Description("The last date/time this record was modified."), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region
#Region "Field Change Events"
    ''' <summary>
    ''' Event fired when the value in the "ServiceID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ServiceID"" property changes.")> _
    Public Event ServiceIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ServiceName" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ServiceName"" property changes.")> _
    Public Event ServiceNameChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ServiceDescription" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ServiceDescription"" property changes.")> _
    Public Event ServiceDescriptionChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Active" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes.")> _
    Public Event ActiveChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
#End Region
#Region "Foreign Key Child Properties"
    <ForeignKeyTable("tblServiceSetting", "ServiceID", "tblService", "ServiceID", CascadeSave:=True), System.ComponentModel.Category("ForeignKeyChildProperty"), _
      System.ComponentModel.Description("Returns a Collection of rows from dbo.tblService (Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services) based on values of ServiceID ")> _
    Public Overridable ReadOnly Property ServiceSettings() As cServiceSettings
        Get
            ' Loaded once and cached until ServiceID changes or the item is disposed.
            If Me._FKT_ServiceSettings Is Nothing Then
                ' Passes _GlobalClass rather than GlobalClass. When this item uses the shared
                ' globals, Nothing is passed and the child also falls back to the shared instance.
                Me._FKT_ServiceSettings = New cServiceSettings(Me._DB_, Me._GlobalClass)
                ' An unsaved item (ID of 0 or less) gets an empty collection without querying the
                ' database.
                If Me.ID > 0 Then
                    ' The NOLOCK hint reads without shared locks, so rows from uncommitted
                    ' transactions can be returned.
                    Dim sSQL As String = "SELECT " & Me._FKT_ServiceSettings.GetCSVListofDBFields() & " FROM " & _
                         Me._FKT_ServiceSettings.GetTableName & " WITH (NOLOCK) WHERE ServiceID = @ServiceID"
                    Dim cmd As DbCommand = Me._DB.GetCommand(sSQL)
                    cmd.Parameters.Add(Me._DB.Param("@ServiceID", Me.ServiceID))
                    Try
                        Me._FKT_ServiceSettings.Load(cmd)
                    Catch
                        Me._FKT_ServiceSettings = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links are set even on an empty collection, so settings added later
                ' belong to this service.
                Me._FKT_ServiceSettings.ParentItem = Me
                Me._FKT_ServiceSettings.ParentService = Me
                Me.InitChildClass(Me._FKT_ServiceSettings)
            End If
            Return Me._FKT_ServiceSettings
        End Get
    End Property

#End Region
#Region "Class Variables for Child Classes and Collections"
    Protected _FKT_ServiceSettings As cServiceSettings = Nothing


#End Region
#Region "Dispose Item and Child Classes"
    ''' <summary>
    ''' The base class is disposed first. The references are then dropped, so the child collection
    ''' and globals are no longer reachable from this item.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._FKT_ServiceSettings = Nothing
        Me._GlobalClass = Nothing
    End Sub

#End Region
End Class
