' Abstract row class for tblTemplateHighlight that holds one template highlight record: its key,
' its template, a code and description, default zoom and scroll values for a viewer, and
' create/modify audit fields. Each field setter acts only when the value actually differs. It
' passes the old and new values to ValueChanged, stores the new value, then raises that field's
' change event unless _bSuppressDirty is set. Child rows from tblTemplateHighlightTemplateObject
' load lazily on first access, keyed by TemplateHighlightID, and the cache is dropped whenever
' that ID changes. Database and global pointers are kept per instance only when they differ from
' the shared ones, and Dispose clears the cached references after base disposal.
Imports System
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.Reflection

#Region " Individual Row Class for the tblTemplateHighlight Table "

''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cBaseTemplateHighlight
''' <summary>
'''The base temp[late highlight class.
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
<Serializable()> _
<FENRIZATableInfo("tblTemplateHighlight", "Holds data about the highlights to use for a template.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTemplateHighlight", CollectionClassName:="cTemplateHighlights", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Holds data about the highlights to use for a template. - Individual Row Class for the tblTemplateHighlight Table")> _
Public MustInherit Class cBaseTemplateHighlight
    Inherits FENRIZABaseClassItem

#Region " Global Class shared pointer "
    ''' <summary>
    ''' Stays Nothing when the constructor gets Nothing or the shared global instance, so the shared
    ''' case and the unset case look the same. GlobalClass hides this by falling back, but the child
    ''' collection constructor receives this raw field and can therefore get Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the shared Global Class Pointer, if available
    ''' </summary>
    ''' <value></value>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is resolved on every read and never stored, so an instance with no
            ' private pointer always follows whatever CourtDataLayer.GlobalsShared returns at that
            ' moment.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return Global.FENRIZA.Court.Business.CourtDataLayer.GlobalsShared()
        End Get
    End Property
#End Region
#Region " Constructors for the Class "

    ''' <summary>
    ''' The base constructor runs first with pDB, then the overrides are applied, then Init. A
    ''' private pointer is kept only when it is non-null and not the shared instance. For example,
    ''' passing CourtDataLayer.DataBaseShared leaves _DB_ as the base constructor set it, and
    ''' passing GlobalsShared leaves _GlobalClass Nothing.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared() Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Stores no private pointers, so GlobalClass resolves to the shared instance and _DB_ keeps
    ''' whatever the parameterless base constructor gives it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Calls the base Init before setting the flag, so the base reset cannot overwrite the
    ''' child-table marker. Both constructors call this as their last step.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True       'tblTemplateHighlight Has Child Table(s): 1

    End Sub

#End Region

#Region " Parent Class Collection Pointer (only if needed) "

    ''' <summary>
    ''' CType returns Nothing when ParentCollection is Nothing. It throws InvalidCastException if
    ''' the item sits in a collection of another type. The attributes keep this pointer out of data
    ''' binding and property grids.
    ''' </summary>
    <Bindable(False), Browsable(False), ListBindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentTemplateHighlights() As cTemplateHighlights
        Get
            Return CType(Me.ParentCollection, cTemplateHighlights)
        End Get
    End Property

#End Region

#Region "FENRIZABaseClassItem Overrides"
    ''' <summary>
    ''' Reads and writes _TemplateHighlightID directly and bypasses the TemplateHighlightID setter.
    ''' Assigning through ID therefore calls no ValueChanged, raises no event, and does not clear a
    ''' child collection already loaded for the old key.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _TemplateHighlightID
        End Get
        Set(ByVal Value As Integer)
            _TemplateHighlightID = Value
        End Set
    End Property
#End Region

#Region " Database Field Property Change Events "

#Region " TemplateHighlightID Change Event "
    ''' <summary>
    ''' Each change event below is raised only by its own property setter. It fires after the field
    ''' holds the new value, only when the value differs, and never while _bSuppressDirty is True.
    ''' </summary>
    <Description("Event fired when the value in the """ & "TemplateHighlightID" & """ property changes."), Category("Field Change Events")> _
    Public Event TemplateHighlightIDChanged As EventHandler
#End Region


#Region " TemplateID Change Event "
    <Description("Event fired when the value in the """ & "TemplateID" & """ property changes."), Category("Field Change Events")> _
    Public Event TemplateIDChanged As EventHandler
#End Region


#Region " HighlightCode Change Event "
    <Description("Event fired when the value in the """ & "HighlightCode" & """ property changes."), Category("Field Change Events")> _
    Public Event HighlightCodeChanged As EventHandler
#End Region


#Region " HighlightDescription Change Event "
    <Description("Event fired when the value in the """ & "HighlightDescription" & """ property changes."), Category("Field Change Events")> _
    Public Event HighlightDescriptionChanged As EventHandler
#End Region


#Region " DefaultZoomFactor Change Event "
    <Description("Event fired when the value in the """ & "DefaultZoomFactor" & """ property changes."), Category("Field Change Events")> _
    Public Event DefaultZoomFactorChanged As EventHandler
#End Region


#Region " DefaultScrollX Change Event "
    <Description("Event fired when the value in the """ & "DefaultScrollX" & """ property changes."), Category("Field Change Events")> _
    Public Event DefaultScrollXChanged As EventHandler
#End Region


#Region " DefaultScrollY Change Event "
    <Description("Event fired when the value in the """ & "DefaultScrollY" & """ property changes."), Category("Field Change Events")> _
    Public Event DefaultScrollYChanged As EventHandler
#End Region


#Region " CreateByUserID Change Event "
    <Description("Event fired when the value in the """ & "CreateByUserID" & """ property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
#End Region


#Region " CreateDate Change Event "
    <Description("Event fired when the value in the """ & "CreateDate" & """ property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
#End Region


#Region " ModifyByUserID Change Event "
    <Description("Event fired when the value in the """ & "ModifyByUserID" & """ property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
#End Region


#Region " ModifyDate Change Event "
    <Description("Event fired when the value in the """ & "ModifyDate" & """ property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region


#End Region

#Region " Data Field Class Variables "

    ''' <summary>
    ''' Primary key/identity field for tblTemplateHighlight.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _TemplateHighlightID As Int32 = 0

    ''' <summary>
    ''' ID from tblTemplate to which this record is related.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _TemplateID As Int32 = 0

    ''' <summary>
    ''' Code for the highlight set.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _HighlightCode As String = String.Empty

    ''' <summary>
    ''' Description for the highlight set.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _HighlightDescription As String = String.Empty

    ''' <summary>
    ''' Default ZoomFactor for citation image viewer
    ''' </summary>
    ''' <remarks></remarks>
    Protected _DefaultZoomFactor As Double = 0

    ''' <summary>
    ''' Default ScrollPosition X coordinate
    ''' </summary>
    ''' <remarks></remarks>
    Protected _DefaultScrollX As Int32 = 0

    ''' <summary>
    ''' Default ScrollPosition Y coordinate
    ''' </summary>
    ''' <remarks></remarks>
    Protected _DefaultScrollY As Int32 = 0

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _CreateByUserID As Int32 = 0

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _CreateDate As DateTime = DateTime.MinValue

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ModifyByUserID As Int32 = 0

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _ModifyDate As DateTime = DateTime.MinValue


#End Region

#Region " Database Field Properties "

#Region "TemplateHighlightID Field TemplateHighlightID"
    ''' <summary>
    ''' The primary key setter differs from the others because child rows are selected by this
    ''' value. For example, changing 5 to 7 discards the collection loaded for 5, and the next
    ''' TemplateHighlightTemplateObjects read queries with 7.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblTemplateHighlight.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TemplateHighlightID")> _
    <Description("Primary key/identity field for tblTemplateHighlight."), Category("Database Fields")> _
    Public Overridable Property TemplateHighlightID() As Int32
        Get
            Return _TemplateHighlightID
        End Get
        Set(ByVal Value As Int32)
            If Not (_TemplateHighlightID = Value) Then
                _FKT_TemplateHighlightTemplateObjects = Nothing 'Clear Foreign Key Child Table collection because ID changed
                ' ValueChanged must be called before the assignment, because the old value is gone
                ' once the field is overwritten.
                ValueChanged("TemplateHighlightID", _TemplateHighlightID, Value)
                _TemplateHighlightID = Value
                ' The event is raised after the assignment, so handlers that read
                ' TemplateHighlightID see the new key.
                If Not _bSuppressDirty Then RaiseEvent TemplateHighlightIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "TemplateID Field"
    ''' <summary>
    ''' Same setter pattern as the key. Changing TemplateID does not touch the child collection
    ''' cache.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ID from tblTemplate to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TemplateID")> _
    <Description("ID from tblTemplate to which this record is related."), Category("Database Fields")> _
    Public Overridable Property TemplateID() As Int32
        Get
            Return _TemplateID
        End Get
        Set(ByVal Value As Int32)
            If Not (_TemplateID = Value) Then
                ValueChanged("TemplateID", _TemplateID, Value)
                _TemplateID = Value
                If Not _bSuppressDirty Then RaiseEvent TemplateIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "HighlightCode Field"
    ''' <summary>
    ''' The setter checks length before trimming. A value of 48 characters plus three trailing
    ''' spaces is 51 long and is rejected, although it would fit after Trim.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for the highlight set.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HighlightCode")> _
    <Description("Code for the highlight set."), Category("Database Fields")> _
    Public Overridable Property HighlightCode() As String
        Get
            Return _HighlightCode
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed input. With "ABC" stored, assigning "ABC " counts
            ' as a change: ValueChanged receives "ABC " and the event fires, while the stored
            ' value stays "ABC".
            If Not (_HighlightCode = Value) Then
                ' MethodBase.GetCurrentMethod.Name inside a property setter yields the accessor
                ' name, here "set_HighlightCode", so the exception reports that name with the
                ' table name and the limit.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("HighlightCode", _HighlightCode, Value)
                ' Only the trimmed text is stored, so leading and trailing spaces never reach the
                ' field or the database value.
                _HighlightCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent HighlightCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "HighlightDescription Field"
    ''' <summary>
    ''' Same rules as HighlightCode with a 500 character limit: the length check and the change test
    ''' use the raw input, and the stored value is trimmed.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description for the highlight set.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HighlightDescription")> _
    <Description("Description for the highlight set."), Category("Database Fields")> _
    Public Overridable Property HighlightDescription() As String
        Get
            Return _HighlightDescription
        End Get
        Set(ByVal Value As String)
            If Not (_HighlightDescription = Value) Then
                ' Rejection happens before ValueChanged, so an oversize value leaves the field,
                ' the change tracking and the event untouched.
                If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("HighlightDescription", _HighlightDescription, Value)
                _HighlightDescription = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent HighlightDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "DefaultZoomFactor Field"
    ''' <summary>
    ''' The change test is an exact Double comparison, so 1.0 and 1.0000001 count as different and
    ''' raise the event.
    ''' </summary>
    <DBColumn(True, DbType.Double, PrimaryKey:=False, Description:="Default ZoomFactor for citation image viewer", MaxLength:=8, DefaultValue:="", NativeType:="float", OBTS:=False, ColumnName:="DefaultZoomFactor")> _
    <Description("Default ZoomFactor for citation image viewer"), Category("Database Fields")> _
    Public Overridable Property DefaultZoomFactor() As Double
        Get
            Return _DefaultZoomFactor
        End Get
        Set(ByVal Value As Double)
            ' Under IEEE rules NaN never equals itself, so assigning NaN passes this test each
            ' time, even when NaN is already stored.
            If Not (_DefaultZoomFactor = Value) Then
                ValueChanged("DefaultZoomFactor", _DefaultZoomFactor, Value)
                _DefaultZoomFactor = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultZoomFactorChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "DefaultScrollX Field"
    ''' <summary>
    ''' Plain Int32 field with the standard setter. The field starts at 0 and no range is enforced
    ''' here.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default ScrollPosition X coordinate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DefaultScrollX")> _
    <Description("Default ScrollPosition X coordinate"), Category("Database Fields")> _
    Public Overridable Property DefaultScrollX() As Int32
        Get
            Return _DefaultScrollX
        End Get
        Set(ByVal Value As Int32)
            If Not (_DefaultScrollX = Value) Then
                ValueChanged("DefaultScrollX", _DefaultScrollX, Value)
                _DefaultScrollX = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultScrollXChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "DefaultScrollY Field"
    ''' <summary>
    ''' Same as DefaultScrollX. Negative values pass the setter unchanged.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default ScrollPosition Y coordinate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DefaultScrollY")> _
    <Description("Default ScrollPosition Y coordinate"), Category("Database Fields")> _
    Public Overridable Property DefaultScrollY() As Int32
        Get
            Return _DefaultScrollY
        End Get
        Set(ByVal Value As Int32)
            If Not (_DefaultScrollY = Value) Then
                ValueChanged("DefaultScrollY", _DefaultScrollY, Value)
                _DefaultScrollY = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultScrollYChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "CreateByUserID Field CreateByUserID"
    ''' <summary>
    ''' The DefaultValue text in the attribute is column metadata only. The field itself starts at 0
    ''' through its initializer, not through this attribute.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Description("Party ID that created this record."), Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If Not (_CreateByUserID = Value) Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "CreateDate Field CreateDate"
    ''' <summary>
    ''' The attribute's "(getdate())" default is metadata for the column. A new instance holds
    ''' DateTime.MinValue until something assigns a date.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Description("The date/time this record was created."), Category("Database Fields")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks, so two values equal to the second but differing in
            ' milliseconds count as a change.
            If Not (_CreateDate = Value) Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "ModifyByUserID Field ModifyByUserID"
    ''' <summary>
    ''' Same setter pattern as CreateByUserID. Nothing in this class fills it automatically.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Description("Party ID that last modified this record."), Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If Not (_ModifyByUserID = Value) Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "ModifyDate Field ModifyDate"
    ''' <summary>
    ''' Like CreateDate, this starts at DateTime.MinValue on a new instance. The getdate() text is
    ''' only attribute metadata.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Description("The last date/time this record was modified."), Category("Database Fields")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If Not (_ModifyDate = Value) Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region


#End Region

#Region " ForeignKey Child Collections for TemplateHighlights Class "

#Region "TemplateHighlightTemplateObjects Child Collection for the cTemplateHighlight Class"

    '<summary>
    'Is the Child Table: tblTemplateHighlightTemplateObject, a Collection of cTemplateHighlightTemplateObject Items,
    'and has the Foreign Key TemplateHighlightID to This Base Class: tblTemplateHighlight (cBaseTemplateHighlight)
    '</summary>
    Protected _FKT_TemplateHighlightTemplateObjects As cTemplateHighlightTemplateObjects = Nothing

    ''' <summary>
    '''Returns a Collection of rows from dbo.tblTemplateHighlight (Holds data about the highlights to use for a template.) based on values of TemplateHighlightID 
    ''' </summary>
    ''' <value></value>
    ''' <remarks>Returns a Collection of cTemplateHighlightTemplateObjects</remarks>
    <ForeignKeyTable("tblTemplateHighlightTemplateObject", "TemplateHighlightID", "tblTemplateHighlight", "TemplateHighlightID", CascadeSave:=True), Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblTemplateHighlight (Holds data about the highlights to use for a template.) based on values of TemplateHighlightID ")> _
    Public Overridable ReadOnly Property TemplateHighlightTemplateObjects() As cTemplateHighlightTemplateObjects

        Get

            ' The collection is built once and then reused. It is rebuilt only after the
            ' TemplateHighlightID setter or Dispose sets this field back to Nothing.
            If _FKT_TemplateHighlightTemplateObjects Is Nothing Then

                ' The collection gets this item's _DB_ and the raw _GlobalClass, which may be
                ' Nothing when the shared global is in use.
                _FKT_TemplateHighlightTemplateObjects = New cTemplateHighlightTemplateObjects(Me._DB_, _GlobalClass)

                ' An item whose ID is 0 or less has no stored children, so the database is not
                ' queried. The empty collection is still linked to this parent, so new children
                ' can be added before the first save.
                If Me.ID > 0 Then
                    With _FKT_TemplateHighlightTemplateObjects
                        ' Column list and table name come from the collection itself, while the
                        ' key goes in as a parameter. The SQL Server NOLOCK hint reads without
                        ' shared locks, so uncommitted rows from other transactions can appear.
                        Dim cmd As DbCommand = _DB.GetCommand( _
                            "SELECT " & .GetCSVListofDBFields & " FROM " & .GetTableName & " WITH (NOLOCK) WHERE TemplateHighlightID = @TemplateHighlightID")
                        Try
                            cmd.Parameters.Add(_DB.Param("@TemplateHighlightID", Me.TemplateHighlightID))
                            .Load(cmd)
                        Catch
                            ' Resetting the cache before rethrowing keeps a half-loaded collection
                            ' from being returned later. The next access retries the whole load,
                            ' and the bare Throw keeps the original exception.
                            _FKT_TemplateHighlightTemplateObjects = Nothing
                            Throw
                        Finally
                            ' Runs on both success and failure, so the command is released even
                            ' when Load throws.
                            cmd.Dispose()
                        End Try
                    End With
                End If
                ' Parent links are set after any load, on every fresh creation, whether or not a
                ' query ran.
                _FKT_TemplateHighlightTemplateObjects.ParentItem = Me
                _FKT_TemplateHighlightTemplateObjects.ParentTemplateHighlight = Me
                ' Called once per newly created collection, after both parent links are in place.
                Me.InitChildClass(_FKT_TemplateHighlightTemplateObjects)
            End If
            Return _FKT_TemplateHighlightTemplateObjects

        End Get

    End Property

#End Region

#End Region

    ''' <summary>
    ''' Disposes this instance.
    ''' </summary>
    ''' <param name="disposing">if set to <c>true</c> [disposing].</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, then the cached references are dropped. The child collection
        ' is not disposed here, only released. A later read of TemplateHighlightTemplateObjects
        ' would build a new one.
        MyBase.Dispose(disposing)
        _FKT_TemplateHighlightTemplateObjects = Nothing
        _GlobalClass = Nothing
    End Sub

End Class


#End Region
