' Models one row of tblCommandMap as an abstract business item. Ten protected fields hold the
' column values, and each column property guards its field so that only a real change goes
' through. A setter that changes a value first passes the field name, old value and new value to
' ValueChanged. It then stores the value and, unless _bSuppressDirty is set, raises that column's
' own Changed event. The constructors keep a database or global object only when it differs from
' the shared default, then call Init, and the GlobalClass getter falls back to GlobalsShared
' whenever no override is held.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO
Imports ElvaRo

'*** WARNING: The DataLayerBuilder may overwrite this file if it exists.
'*** 		   If you will add any code in this file, rename it so that
'*** 		   it will not be hit by code regeneration. 

<FENRIZATableInfo("tblCommandMap", "Systemwide Command/Keyboard Mappings", _
    FENRIZATableInfo.eClassType.BusinessClass, FENRIZATableInfo.eCollectionOrItem.IsItem, ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cCommandMap", CollectionClassName:="cCommandMaps", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Systemwide Command/Keyboard Mappings - Individual Row Class for the tblCommandMap Table")> _
<Serializable()> _
Public MustInherit Class cBaseCommandMap
#Region "Class Members"

    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' An argument is kept only when it is non-null and is not the shared instance. Passing
    ''' GlobalsShared or DataBaseShared therefore leaves the matching field unset. Init runs last,
    ''' so any override it reads is already assigned.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless constructor sets no global override, so GlobalClass resolves to
    ''' GlobalsShared until Dispose or a subclass assigns one.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' The base initialisation runs first, so MyBase.Init cannot undo the flag that marks this item
    ''' as having no child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region "Collection Handling"
    <Browsable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Bindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCommandMaps() As cCommandMaps
        Get
            ' DirectCast yields Nothing when the item has no parent collection. It throws
            ' InvalidCastException when the parent is a collection of some other type.
            Return DirectCast(ParentCollection, cCommandMaps)
        End Get
    End Property

#End Region

#Region "Property Changed Events"

    ''' <summary>
    ''' This stays Nothing unless the constructor received a non-shared global, and Dispose clears
    ''' it again.
    ''' </summary>
    Protected _GlobalClass As cGlobal
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes _CommandMapID directly. Setting it therefore skips ValueChanged and
    ''' never raises CommandMapIDChanged, unlike the CommandMapID property.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CommandMapID
        End Get
        Set(ByVal value As Integer)
            _CommandMapID = value
        End Set
    End Property

    ''' <summary>
    ''' Each Changed event is raised only by its own property setter, only when the new value
    ''' differs from the stored one, and only while _bSuppressDirty is False.
    ''' </summary>
    <Description("Event fired when the value in the ""CommandMapID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CommandMapIDChanged As EventHandler
    <Description("Event fired when the value in the ""CommandName"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CommandNameChanged As EventHandler
    <Description("Event fired when the value in the ""CommandDescription"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CommandDescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""CommandCategory"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CommandCategoryChanged As EventHandler
    <Description("Event fired when the value in the ""ShortCut"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ShortCutChanged As EventHandler
    <Description("Event fired when the value in the ""DefaultShortCut"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event DefaultShortCutChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Database Fields"

#Region "Private member fields"

    ''' <summary>
    ''' These defaults describe a row that has not been loaded: 0 for the key, IDs and shortcuts,
    ''' empty strings for text, and DateTime.MinValue for the dates. The column attributes give the
    ''' dates a database default of getdate().
    ''' </summary>
    Protected _CommandMapID As Integer = 0
    Protected _CommandName As String = String.Empty
    Protected _CommandDescription As String = String.Empty
    Protected _CommandCategory As String = String.Empty
    Protected _ShortCut As Integer = 0
    Protected _DefaultShortCut As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue

#End Region

#Region "Database Column Get/Set Properties"

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblCommandMap", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CommandMapID")> _
    <Category("Database Fields")> _
    <Description("Primary Key ID for tblCommandMap")> _
    Public Overridable Property CommandMapID() As Integer
        Get
            Return _CommandMapID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current key again does nothing: no change is recorded and no event
            ' fires.
            If _CommandMapID <> Value Then
                ValueChanged("CommandMapID", _CommandMapID, Value)
                _CommandMapID = Value
                ' ValueChanged has already run above, so suppressing dirty state only silences the
                ' event, not the change record.
                If Not _bSuppressDirty Then RaiseEvent CommandMapIDChanged(Me, EventArgs.Empty) '*** 1
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Command Name to Show in Editor/Use", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CommandName")> _
    <Category("Database Fields")> _
    <Description("Command Name to Show in Editor/Use")> _
    Public Overridable Property CommandName() As String
        Get
            Return _CommandName
        End Get
        Set(ByVal Value As String)
            ' The comparison, the length limit and ValueChanged all use the untrimmed value, but
            ' the field stores the trimmed one. For example, with the field holding "Save",
            ' assigning "Save " counts as a change, records "Save " as the new value, stores
            ' "Save" and raises the event. A 48-character name followed by three spaces (51
            ' characters) throws, even though it would fit after trimming.
            If _CommandName <> Value Then
                ' The limit of 50 matches the MaxLength of the varchar column. The exception is
                ' thrown before ValueChanged or the field is touched, so a rejected value leaves
                ' the item unchanged.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("CommandName", _CommandName, Value)
                _CommandName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CommandNameChanged(Me, EventArgs.Empty) '*** 2
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Long Name/Description for Command", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CommandDescription")> _
    <Category("Database Fields")> _
    <Description("Long Name/Description for Command")> _
    Public Overridable Property CommandDescription() As String
        Get
            Return _CommandDescription
        End Get
        Set(ByVal Value As String)
            If _CommandDescription <> Value Then
                ' The limit of 255 matches this column's MaxLength. The same untrimmed check and
                ' trimmed store apply as for CommandName.
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("CommandDescription", _CommandDescription, Value)
                _CommandDescription = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CommandDescriptionChanged(Me, EventArgs.Empty) '*** 3
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Category of Mapping Command", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CommandCategory")> _
    <Category("Database Fields")> _
    <Description("Category of Mapping Command")> _
    Public Overridable Property CommandCategory() As String
        Get
            Return _CommandCategory
        End Get
        Set(ByVal Value As String)
            If _CommandCategory <> Value Then
                ' This uses the same pattern with a 50-character limit, so trailing spaces also
                ' count toward the length here.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("CommandCategory", _CommandCategory, Value)
                _CommandCategory = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CommandCategoryChanged(Me, EventArgs.Empty) '*** 4
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Primary Scan Code", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ShortCut")> _
    <Category("Database Fields")> _
    <Description("Primary Scan Code")> _
    Public Overridable Property ShortCut() As Integer
        Get
            Return _ShortCut
        End Get
        Set(ByVal Value As Integer)
            ' The integer is stored exactly as given, with no range check. The attribute gives the
            ' column a database default of 0.
            If _ShortCut <> Value Then
                ValueChanged("ShortCut", _ShortCut, Value)
                _ShortCut = Value
                If Not _bSuppressDirty Then RaiseEvent ShortCutChanged(Me, EventArgs.Empty) '*** 5
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="System Default", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultShortCut")> _
    <Category("Database Fields")> _
    <Description("System Default")> _
    Public Overridable Property DefaultShortCut() As Integer
        Get
            Return _DefaultShortCut
        End Get
        Set(ByVal Value As Integer)
            ' This is kept in its own column, so ShortCut can be reassigned without losing this
            ' value. Otherwise it behaves like ShortCut.
            If _DefaultShortCut <> Value Then
                ValueChanged("DefaultShortCut", _DefaultShortCut, Value)
                _DefaultShortCut = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultShortCutChanged(Me, EventArgs.Empty) '*** 6
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("User ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Audit IDs use the same guarded pattern as the other columns. Nothing here fills them
            ' in automatically.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty) '*** 7
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares the full tick value, so a time that differs by only a
            ' millisecond still counts as a change and raises the event.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty) '*** 8
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("User ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty) '*** 9
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty) '*** 10
            End If
        End Set
    End Property

#End Region

#End Region


#Region "Destructor"

    ''' <summary>
    ''' Base disposal runs before the global reference is cleared. After that, GlobalClass returns
    ''' GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
