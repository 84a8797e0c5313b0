' Represents one row of tblTemplate as a bindable business object, keeping each column in a
' protected field behind a property. Each setter ignores a value equal to the stored one;
' otherwise it checks string length, reports the old and new values to ValueChanged, stores the
' value (trimmed for strings) and raises that field's change event unless _bSuppressDirty is set.
' The highlight and object child collections are loaded lazily by TemplateID on first access,
' cached in the _FKT_ fields and released on Dispose. Database and global context fall back to the
' shared instances when none was given to the constructor.
Option Strict On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel

#Region "cBaseTemplate - Individual Row Class for the tblTemplate Table"
<Serializable()> _
<FENRIZATableInfo("tblTemplate", "Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.", FENRIZATableInfo.eClassType.Persistent, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTemplate", CollectionClassName:="cTemplates", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<System.ComponentModel.Description("Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template. - Individual Row Class for the tblTemplate Table")> _
Partial Public MustInherit Class cBaseTemplate

    Inherits FENRIZABaseClassItem

#Region "Base Table Vars"
    'Main Table Field Variables
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Zero until the row is loaded or assigned a key. The child collection getters only query the
    ''' database when the key is above zero.
    ''' </summary>
    Protected _TemplateID As Int32 = 0
    Protected _TemplateGroup As String = String.Empty
    Protected _TemplateKey As String = String.Empty
    Protected _TemplateDescription As String = String.Empty
    Protected _ControlName As String = String.Empty
    Protected _ImageEnabled As Boolean = False
    Protected _Multiple As Boolean = False
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Date.MinValue marks a date that has not been loaded or set yet.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Date.MinValue

    ''' <summary>
    ''' Returns the instance's own global object when the constructor was given one. Otherwise it
    ''' returns GlobalsShared. The child getters pass the raw _GlobalClass field, which can be
    ''' Nothing, rather than this property.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ' Child and PArent Tables

    'FKT -- Foreign Key Child Tables.
    Protected _FKT_TemplateHighlights As cTemplateHighlights = Nothing
    ''' <summary>
    ''' Both child caches are Nothing until their getter first runs. A getter that fails during
    ''' loading also resets its cache to Nothing.
    ''' </summary>
    Protected _FKT_TemplateObjects As cTemplateObjects = Nothing

#End Region

#Region " New and Init "
    ''' <summary>
    ''' Keeps a database or global reference only when it is supplied and differs from the shared
    ''' instance. Passing the shared objects or Nothing leaves the fields empty, so the shared
    ''' fallbacks apply. Init runs last, after both fields are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new()
        If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
        If (Not pDB Is DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Builds a row with no instance-specific database or global, so the shared instances are used
    ''' throughout.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        Init()
    End Sub

    ''' <summary>
    ''' Calls the base Init first, then flags that this row owns child tables. Without the base call
    ''' the flag could be set before any base initialisation that follows it.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub
#End Region

#Region "MVC Parent Collection"
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentTemplates() As cTemplates
        Get
            ' Casts the base ParentCollection. The result is Nothing when there is no parent. A
            ' parent collection of any other type throws InvalidCastException.
            Return CType(ParentCollection, cTemplates)
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes _TemplateID directly. A write here skips ValueChanged, the
    ''' TemplateIDChanged event and the reset of the cached highlights that the TemplateID setter
    ''' performs.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            Return _TemplateID
        End Get
        Set(ByVal Value As Int32)
            _TemplateID = Value
        End Set
    End Property

#End Region

#Region "Field Changed Events"

    ''' <summary>
    ''' Each field event is declared Shadows, so it hides any base member with the same name.
    ''' Handlers attached through a base-class reference do not receive these events.
    ''' </summary>
    <Description("Event fired when the value in the ""TemplateID"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event TemplateIDChanged As EventHandler
    <Description("Event fired when the value in the ""TemplateGroup"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event TemplateGroupChanged As EventHandler
    <Description("Event fired when the value in the ""TemplateKey"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event TemplateKeyChanged As EventHandler
    <Description("Event fired when the value in the ""TemplateDescription"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event TemplateDescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""ControlName"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event ControlNameChanged As EventHandler
    <Description("Event fired when the value in the ""ImageEnabled"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event ImageEnabledChanged As EventHandler
    <Description("Event fired when the value in the ""Multiple"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event MultipleChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> _
    Public Shadows Event ModifyDateChanged As EventHandler
#End Region

#Region "Database/Class Properties"

#Region "Base Data Properties"
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblTemplate.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TemplateID")> _
    <Category("Database Fields"), _
    Description("Primary key/identity field for tblTemplate.")> _
    Public Overridable Property TemplateID() As Int32
        Get
            Return _TemplateID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the same value returns early, so nothing is reported as changed and no
            ' event fires.
            If _TemplateID <> Value Then
                ' Drops the cached highlights so the next read of TemplateHighlights reloads them
                ' for the new key. The cached TemplateObjects collection is left as it is.
                _FKT_TemplateHighlights = Nothing
                ' ValueChanged is called before the field is overwritten, so it receives the old
                ' key followed by the new one.
                ValueChanged("TemplateID", _TemplateID, Value)
                _TemplateID = Value
                ' _bSuppressDirty suppresses only the event. ValueChanged has already been called
                ' by this point.
                If Not _bSuppressDirty Then
                    RaiseEvent TemplateIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The template group to which this template belongs.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TemplateGroup")> _
    <Category("Database Fields"), _
    Description("The template group to which this template belongs.")> _
    Public Overridable Property TemplateGroup() As String
        Get
            Return _TemplateGroup
        End Get
        Set(ByVal Value As String)
            ' Compares the untrimmed input with the trimmed stored value. For example, with "ABC"
            ' stored, assigning "ABC " counts as a change: ValueChanged receives "ABC " and the
            ' event fires, yet "ABC" is stored again.
            If _TemplateGroup <> Value Then
                ' The 50-character limit is tested on the untrimmed input. A 51-character value
                ' ending in a space throws even though its trimmed form would fit.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("TemplateGroup", _TemplateGroup, Value)
                ' Only the stored copy is trimmed. The value reported to ValueChanged just above
                ' keeps any surrounding spaces.
                _TemplateGroup = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent TemplateGroupChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Template Key Code used to identify the template", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TemplateKey")> _
    <Category("Database Fields"), _
    Description("The Template Key Code used to identify the template")> _
    Public Overridable Property TemplateKey() As String
        Get
            Return _TemplateKey
        End Get
        Set(ByVal Value As String)
            If _TemplateKey <> Value Then
                ' Same rule as TemplateGroup: the limit of 50 applies before trimming, and the
                ' stored value is trimmed afterwards.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("TemplateKey", _TemplateKey, Value)
                _TemplateKey = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent TemplateKeyChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the template.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TemplateDescription")> _
    <Category("Database Fields"), _
    Description("Description of the template.")> _
    Public Overridable Property TemplateDescription() As String
        Get
            Return _TemplateDescription
        End Get
        Set(ByVal Value As String)
            If _TemplateDescription <> Value Then
                ' The description allows up to 255 characters, counted before trimming.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("TemplateDescription", _TemplateDescription, Value)
                _TemplateDescription = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent TemplateDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="BenchMark Control Name to be used for this template.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ControlName")> _
    <Category("Database Fields"), _
    Description("BenchMark Control Name to be used for this template.")> _
    Public Overridable Property ControlName() As String
        Get
            Return _ControlName
        End Get
        Set(ByVal Value As String)
            If _ControlName <> Value Then
                ' The control name allows up to 100 characters, counted before trimming, and is
                ' stored trimmed.
                If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ControlName", _ControlName, Value)
                _ControlName = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ControlNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the template should display an image control for scanning/displaying images.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ImageEnabled")> _
    <Category("Database Fields"), _
    Description("Indicates if the template should display an image control for scanning/displaying images.")> _
    Public Overridable Property ImageEnabled() As Boolean
        Get
            Return _ImageEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean fields need no length check or trimming. Only the equality check guards the
            ' change notification.
            If _ImageEnabled <> Value Then
                ValueChanged("ImageEnabled", _ImageEnabled, Value)
                _ImageEnabled = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ImageEnabledChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the template should allow for multiples of the same type, i.e. multiple party names per party, multiple parties per case, etc.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Multiple")> _
    <Category("Database Fields"), _
    Description("Indicates if the template should allow for multiples of the same type, i.e. multiple party names per party, multiple parties per case, etc.")> _
    Public Overridable Property Multiple() As Boolean
        Get
            Return _Multiple
        End Get
        Set(ByVal Value As Boolean)
            ' Same pattern as ImageEnabled: an unchanged flag produces no ValueChanged call and no
            ' event.
            If _Multiple <> Value Then
                ValueChanged("Multiple", _Multiple, Value)
                _Multiple = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MultipleChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), _
    Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Audit user IDs go through the normal change path, so assigning them also reports a
            ' change through ValueChanged.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields"), _
    Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Dates are compared exactly. A value that differs only by a fraction of a second
            ' still counts as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), _
    Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Same change path as CreateByUserID, applied to the user who last modified the row.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields"), _
    Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same change path as CreateDate, applied to the last-modified date.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "Child Collection Properties"
    <ForeignKeyTable("tblTemplateHighlight", "TemplateID", "tblTemplate", "TemplateID", CascadeSave:=True)> _
    <Category("ForeignKeyChildProperty"), _
    Description("Returns a Collection of rows from dbo.tblTemplate (Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.) based on values of TemplateID ")> _
    Public Overridable ReadOnly Property TemplateHighlights() As cTemplateHighlights
        Get
            ' The query runs at most once per cached collection. Later reads return the cached
            ' instance until TemplateID is changed through its setter or the row is disposed.
            If _FKT_TemplateHighlights Is Nothing Then
                ' The collection is built from the _DB_ and _GlobalClass fields, either of which
                ' may be Nothing when this row uses the shared instances.
                _FKT_TemplateHighlights = New cTemplateHighlights(_DB_, _GlobalClass)
                ' An unsaved row (ID of zero or below) gets an empty collection without any query,
                ' but it is still wired to this row as its parent below.
                If ID > 0 Then
                    ' The column list and table name come from the child collection itself. The
                    ' key is passed as a parameter rather than joined into the SQL text. The
                    ' NOLOCK hint lets the read see uncommitted rows.
                    Dim sSQL As String = "SELECT " & _FKT_TemplateHighlights.GetCSVListofDBFields & " FROM " & _FKT_TemplateHighlights.GetTableName & " WITH (NOLOCK) WHERE TemplateID = @TemplateID"
                    ' The command comes from MyBase._DB, while the collection itself was built
                    ' with the _DB_ field.
                    Dim pCMD As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSQL)
                    pCMD.Parameters.Add(MyBase._DB.Param("@TemplateID", TemplateID))
                    Try
                        _FKT_TemplateHighlights.Load(pCMD)
                    Catch
                        _FKT_TemplateHighlights = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or fails.
                        pCMD.Dispose()
                    End Try
                End If
                ' Parent links are set after loading, including for unsaved rows. The cast to
                ' cTemplate throws InvalidCastException if the concrete object is not a cTemplate.
                _FKT_TemplateHighlights.ParentItem = Me
                _FKT_TemplateHighlights.ParentTemplate = CType(Me, cTemplate)
                ' InitChildClass runs only after the parent links are set, so it sees the
                ' collection already attached to this row.
                InitChildClass(_FKT_TemplateHighlights)
            End If
            Return _FKT_TemplateHighlights
        End Get
    End Property

    <ForeignKeyTable("tblTemplateObject", "TemplateID", "tblTemplate", "TemplateID", CascadeSave:=True)> _
    <Category("ForeignKeyChildProperty"), _
    Description("Returns a Collection of rows from dbo.tblTemplate (Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.) based on values of TemplateID ")> _
    Public Overridable ReadOnly Property TemplateObjects() As cTemplateObjects
        Get
            If _FKT_TemplateObjects Is Nothing Then
                ' Built the same way as the highlights collection. This cache is not cleared by
                ' the TemplateID setter, so it keeps the rows loaded for the earlier key until
                ' Dispose.
                _FKT_TemplateObjects = New cTemplateObjects(_DB_, _GlobalClass)
                ' As with highlights, a row without a positive key gets an empty, parent-wired
                ' collection.
                If ID > 0 Then
                    ' Loads every tblTemplateObject row whose TemplateID matches, using the same
                    ' parameterised, NOLOCK query shape as the highlights getter.
                    Dim sSQL As String = "SELECT " & _FKT_TemplateObjects.GetCSVListofDBFields & " FROM " & _FKT_TemplateObjects.GetTableName & " WITH (NOLOCK) WHERE TemplateID = @TemplateID"
                    Dim pCMD As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSQL)
                    pCMD.Parameters.Add(MyBase._DB.Param("@TemplateID", TemplateID))
                    Try
                        _FKT_TemplateObjects.Load(pCMD)
                    Catch
                        ' A failed load leaves the cache empty for a retry on the next access and
                        ' rethrows the original exception.
                        _FKT_TemplateObjects = Nothing
                        Throw
                    Finally
                        pCMD.Dispose()
                    End Try
                End If
                ' Parent wiring and InitChildClass follow the same order as for highlights.
                _FKT_TemplateObjects.ParentItem = Me
                _FKT_TemplateObjects.ParentTemplate = CType(Me, cTemplate)
                InitChildClass(_FKT_TemplateObjects)
            End If
            Return _FKT_TemplateObjects
        End Get
    End Property
#End Region

#End Region

#Region "Dispose"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs first. The references to the child collections and the global
        ' object are released afterwards; the collections are not disposed here.
        MyBase.Dispose(disposing)
        _FKT_TemplateHighlights = Nothing
        _FKT_TemplateObjects = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
#End Region
