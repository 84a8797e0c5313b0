' Represents one tblAction row as an in-memory object. Each column is kept in a protected field
' and exposed through an overridable property. Its setter passes the old and new value to
' ValueChanged, stores the value, and then raises a per-field change event unless _bSuppressDirty
' is set. The constructor can pin a database and a cGlobal instance that differ from the shared
' ones. Those pinned values are handed to the ActionTasks child collection, which is built and
' loaded on first access from the tblActionTask rows whose ActionID matches this row's key.
' Dispose drops the cached child collection and the pinned global.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The class is MustInherit, so only a derived class can be created. The table attribute records
''' tblAction metadata and the names of the single-row and collection classes.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblAction", "TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item,
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAction", CollectionClassName:="cActions", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)>
<Category("Foreign Parents")>
<Description("TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask. - Individual Row Class for the tblAction Table")>
Public MustInherit Class cBaseAction
    Inherits FENRIZABaseClassItem

#Region "Internal Variables"

    ''' <summary>
    ''' Holds a cGlobal only when one other than GlobalsShared was passed to the constructor. It
    ''' stays Nothing otherwise, and the GlobalClass property then falls back to the shared
    ''' instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and ActionID. Zero means no key has been set, and ActionTasks then
    ''' skips its database query.
    ''' </summary>
    Protected _ActionID As Integer = 0
    Protected _ActionKey As String = String.Empty
    Protected _Description As String = String.Empty
    ''' <summary>
    ''' Stored as Int16 to match the smallint RepeatOption column.
    ''' </summary>
    Protected _RepeatOption As Int16 = 0
    ''' <summary>
    ''' Trimmed like the other string fields but never length-checked, because its column is
    ''' declared with MaxLength -1 (unbounded varchar).
    ''' </summary>
    Protected _ConditionalCompare As String = String.Empty
    Protected _GroupName As String = String.Empty
    Protected _ICP As Boolean = False
    Protected _EventTypeID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Both date fields start at DateTime.MinValue until a value is assigned or loaded.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue


#End Region

#Region "Collection Classes"

#Region "Foreign Key Classes"

    ''' <summary>
    ''' Cache for the ActionTasks collection. It is Nothing until first access, is reset to Nothing
    ''' if loading fails, and is cleared again by Dispose.
    ''' </summary>
    Protected _FKT_ActionTasks As cActionTasks = Nothing

#End Region

#End Region

#Region "Globals"

    ''' <summary>
    ''' Resolves the cGlobal to use. It returns the instance pinned at construction or, when none
    ''' was pinned, GlobalsShared, so callers never need their own null check.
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

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The pinned-instance checks let objects built against the shared database and globals keep
    ''' following the shared ones rather than holding their own references.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing GlobalsShared itself is treated like passing Nothing, so _GlobalClass stays
        ' empty and GlobalClass keeps resolving to the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' The database is stored only when it is neither Nothing nor DataBaseShared. Otherwise
        ' _DB_ is left as the base constructor set it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the database and global are assigned, so any override of Init can
        ' already see them.
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless constructor pins no database or global, so GlobalClass resolves to
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' The base Init runs first, and then _HasChildTable is set to True because this row owns the
    ''' tblActionTask child collection exposed by ActionTasks.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value>Returns the Collection of cActions that Contain this cActions Item</value>
    ''' <returns>A cActions Collection object</returns>
    <Bindable(False)>
    <ListBindable(False)>
    <Browsable(False)>
    <Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentActions() As cActions
        Get
            ' DirectCast throws InvalidCastException if ParentCollection holds any object other
            ' than a cActions, and it returns Nothing when there is no parent collection.
            Return DirectCast(ParentCollection, cActions)
        End Get
    End Property

#End Region

#Region "Properties"

    ''' <summary>
    ''' Reads and writes the same field as ActionID. Unlike the ActionID setter, this setter does
    ''' not call ValueChanged or raise ActionIDChanged, so a key assigned through ID goes unrecorded
    ''' by change tracking.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _ActionID
        End Get
        Set(ByVal value As Integer)
            _ActionID = value
        End Set
    End Property

    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ActionID"" property changes.")>
    Public Event ActionIDChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ActionKey"" property changes.")>
    Public Event ActionKeyChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""Description"" property changes.")>
    Public Event DescriptionChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""RepeatOption"" property changes.")>
    Public Event RepeatOptionChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ConditionalCompare"" property changes.")>
    Public Event ConditionalCompareChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""GroupName"" property changes.")>
    Public Event GroupNameChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ICP"" property changes.")>
    Public Event ICPChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""EventTypeID"" property changes.")>
    Public Event EventTypeIDChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
    Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""CreateDate"" property changes.")>
    Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
    Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events")>
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")>
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Primary key/identity field for tblAction.
    ''' </summary>
    <DBColumn(False, DbType.Int32, MaxLength:=4, PrimaryKey:=True, DefaultValue:="", Description:="Primary key/identity field for tblAction.", NativeType:="int", OBTS:=False, ColumnName:="ActionID")>
    <Category("Database Fields")>
    <Description("Primary key/identity field for tblAction.")>
    Public Overridable Property ActionID() As Integer
        Get
            Return _ActionID
        End Get
        Set(ByVal value As Integer)
            ' Every setter in this class follows the same order: it skips equal values, validates
            ' length where a limit exists, reports the change through ValueChanged, stores the
            ' value, and raises the event only while _bSuppressDirty is False. ValueChanged
            ' therefore still runs when events are suppressed.
            If _ActionID <> value Then
                ValueChanged("ActionID", _ActionID, value)
                _ActionID = value
                If Not _bSuppressDirty Then RaiseEvent ActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key used by Benchmark (should be the same for the same action in every county)
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, MaxLength:=50, PrimaryKey:=False, DefaultValue:="", Description:="Key used by Benchmark (should be the same for the same action in every county)", NativeType:="varchar", OBTS:=False, ColumnName:="ActionKey")>
    <Category("Database Fields")>
    <Description("Key used by Benchmark (should be the same for the same action in every county)")>
    Public Overridable Property ActionKey() As String
        Get
            Return _ActionKey
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing as equal to an empty string, so assigning
            ' Nothing over an empty key does nothing. Assigning it over a non-empty key reaches
            ' value.Length and throws NullReferenceException.
            If _ActionKey <> value Then
                ' The 50-character limit is checked on the untrimmed value. For example, 49
                ' letters plus two trailing spaces (51 characters) throws, even though the trimmed
                ' text of 49 characters would fit.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ActionKey", _ActionKey, value)
                ' ValueChanged receives the untrimmed value, but the field stores the trimmed one.
                ' Setting "Abc " over "Abc" counts as a change, reports "Abc " as the new value,
                ' and leaves "Abc" stored.
                _ActionKey = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ActionKeyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Description (editable by the county).  This will be the button name in a case list.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, MaxLength:=250, PrimaryKey:=False, DefaultValue:="", Description:="Description (editable by the county).  This will be the button name in a case list.", NativeType:="varchar", OBTS:=False, ColumnName:="Description")>
    <Category("Database Fields")>
    <Description("Description (editable by the county).  This will be the button name in a case list.")>
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            If _Description <> value Then
                ' Same rule as ActionKey but with a 250-character limit, again measured before
                ' trimming.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Description", _Description, value)
                _Description = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enumeration describing how to repeat this action.(tblLookup.LookupGroup = 'RepeatOptions')
    ''' </summary>
    <DBColumn(True, DbType.Int16, MaxLength:=2, PrimaryKey:=False, DefaultValue:="", Description:="Enumeration describing how to repeat this action.(tblLookup.LookupGroup = 'RepeatOptions')", NativeType:="smallint", OBTS:=False, ColumnName:="RepeatOption")>
    <Category("Database Fields")>
    <Description("Enumeration describing how to repeat this action.(tblLookup.LookupGroup = 'RepeatOptions')")>
    Public Overridable Property RepeatOption() As Int16
        Get
            Return _RepeatOption
        End Get
        Set(ByVal value As Int16)
            If _RepeatOption <> value Then
                ValueChanged("RepeatOption", _RepeatOption, value)
                _RepeatOption = value
                If Not _bSuppressDirty Then RaiseEvent RepeatOptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' FENRIZAFlee expression to be evaulated to determine whether or not to perform the action.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, MaxLength:=-1, PrimaryKey:=False, DefaultValue:="", Description:="FENRIZAFlee expression to be evaulated to determine whether or not to perform the action.", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompare")>
    <Category("Database Fields")>
    <Description("FENRIZAFlee expression to be evaulated to determine whether or not to perform the action.")>
    Public Overridable Property ConditionalCompare() As String
        Get
            Return _ConditionalCompare
        End Get
        Set(ByVal value As String)
            ' Has no length check, so only the equality test and trim apply. Whitespace-only
            ' changes still pass through ValueChanged and raise the event.
            If _ConditionalCompare <> value Then
                ValueChanged("ConditionalCompare", _ConditionalCompare, value)
                _ConditionalCompare = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ConditionalCompareChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Group Name - used for grouping actions
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, MaxLength:=100, PrimaryKey:=False, DefaultValue:="", Description:="Group Name - used for grouping actions", NativeType:="varchar", OBTS:=False, ColumnName:="GroupName")>
    <Category("Database Fields")>
    <Description("Group Name - used for grouping actions")>
    Public Overridable Property GroupName() As String
        Get
            Return _GroupName
        End Get
        Set(ByVal value As String)
            If _GroupName <> value Then
                ' Uses a 100-character limit, checked on the untrimmed text.
                If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("GroupName", _GroupName, value)
                _GroupName = value.Trim
                If Not _bSuppressDirty Then RaiseEvent GroupNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' True/False - indicates that this Action is for In Court Processing
    ''' </summary>
    <DBColumn(True, DbType.Boolean, MaxLength:=1, PrimaryKey:=False, DefaultValue:="", Description:="True/False - indicates that this Action is for In Court Processing", NativeType:="bit", OBTS:=False, ColumnName:="ICP")>
    <Category("Database Fields")>
    <Description("True/False - indicates that this Action is for In Court Processing")>
    Public Overridable Property ICP() As Boolean
        Get
            Return _ICP
        End Get
        Set(ByVal value As Boolean)
            ' Boolean, integer and date setters store the value as given, with no trimming or
            ' range checks.
            If _ICP <> value Then
                ValueChanged("ICP", _ICP, value)
                _ICP = value
                If Not _bSuppressDirty Then RaiseEvent ICPChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblEventType for the Event Type that the Action should show in ICP
    ''' </summary>
    <DBColumn(True, DbType.Int32, MaxLength:=4, PrimaryKey:=False, DefaultValue:="", Description:="ID from tblEventType for the Event Type that the Action should show in ICP", NativeType:="int", OBTS:=False, ColumnName:="EventTypeID")>
    <Category("Database Fields")>
    <Description("ID from tblEventType for the Event Type that the Action should show in ICP")>
    Public Overridable Property EventTypeID() As Integer
        Get
            Return _EventTypeID
        End Get
        Set(ByVal value As Integer)
            If _EventTypeID <> value Then
                ValueChanged("EventTypeID", _EventTypeID, value)
                _EventTypeID = value
                If Not _bSuppressDirty Then RaiseEvent EventTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, MaxLength:=4, PrimaryKey:=False, DefaultValue:="((0))", Description:="Party ID that created this record.", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
    <Category("Database Fields")>
    <Description("Party ID that created this record.")>
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, MaxLength:=8, PrimaryKey:=False, DefaultValue:="(getdate())", Description:="The date/time this record was created.", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
    <Category("Database Fields")>
    <Description("The date/time this record was created.")>
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As DateTime)
            ' Dates compare by exact tick value, so even a millisecond difference counts as a
            ' change.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, MaxLength:=4, PrimaryKey:=False, DefaultValue:="((0))", Description:="Party ID that last modified this record.", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
    <Category("Database Fields")>
    <Description("Party ID that last modified this record.")>
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, MaxLength:=8, PrimaryKey:=False, DefaultValue:="(getdate())", Description:="The last date/time this record was modified.", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
    <Category("Database Fields")>
    <Description("The last date/time this record was modified.")>
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As DateTime)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Foreign Keys"

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblAction (TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask.) based on values of ActionID 
    ''' </summary>
    <ForeignKeyTable("tblActionTask", "ActionID", "tblAction", "ActionID", CascadeSave:=True)>
    <Category("ForeignKeyChildProperty")>
    <Description("Returns a Collection of rows from dbo.tblAction (TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask.) based on values of ActionID ")>
    Public Overridable ReadOnly Property ActionTasks() As cActionTasks
        Get
            ' The collection is built and loaded once on first access and then served from
            ' _FKT_ActionTasks. Later changes to ActionID do not reload it.
            If _FKT_ActionTasks Is Nothing Then
                ' The child receives _GlobalClass rather than GlobalClass, so it gets Nothing when
                ' this row uses the shared globals.
                _FKT_ActionTasks = New cActionTasks(_DB_, _GlobalClass)
                ' A row whose key is still zero or negative gets an empty collection without a
                ' query. That empty collection stays cached even after the row is saved and given
                ' a key.
                If ID > 0 Then
                    ' The column list and table name come from the child collection itself, and
                    ' the key is bound as a parameter rather than concatenated. WITH (NOLOCK) lets
                    ' the read proceed without waiting on locks held by other transactions.
                    Dim strSQL As String = "SELECT " & _FKT_ActionTasks.GetCSVListofDBFields & " FROM " & _FKT_ActionTasks.GetTableName & " WITH (NOLOCK) WHERE ActionID = @ActionID"
                    Dim cmdLoad As Common.DbCommand = _DB.GetCommand(strSQL)
                    cmdLoad.Parameters.Add(_DB.Param("@ActionID", ActionID))
                    Try
                        _FKT_ActionTasks.Load(cmdLoad)
                    Catch
                        ' Clearing the cache before rethrowing lets the next access retry the load
                        ' instead of returning a partly filled collection.
                        _FKT_ActionTasks = Nothing
                        Throw
                    Finally
                        ' The command is disposed in Finally, so it is released after both a
                        ' successful and a failed load.
                        cmdLoad.Dispose()
                    End Try
                End If
                ' Both parent links and InitChildClass are applied on every first build, including
                ' the empty collection created for a row with no key.
                _FKT_ActionTasks.ParentItem = Me
                _FKT_ActionTasks.ParentAction = Me
                InitChildClass(_FKT_ActionTasks)
            End If
            Return _FKT_ActionTasks
        End Get
    End Property

#End Region

#Region "Tear Down"

    ''' <summary>
    ''' The base Dispose runs before the references are cleared. After disposal, GlobalClass falls
    ''' back to GlobalsShared, and ActionTasks would rebuild its collection on the next access.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_ActionTasks = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
