' Defines the abstract row object for one tblCitationTemplate record, with one backing field, one
' change event and one property per column. Each column setter does nothing when the value is
' equal. When it differs, the setter reports the old and new values to ValueChanged, stores the
' new value, and raises that column's event unless _bSuppressDirty is set. The
' CitationTemplateFields property loads the child tblCitationTemplateField rows on first read and
' caches them. Changing CitationTemplateID or disposing the object drops that cache. Both
' constructors end in Init, which marks the row as having a child table.
Option Explicit On
Option Strict On

Imports System
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.ExtensionMethods
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.Common
Imports CourtConstants


'---------------------------------------------------------------------------------------
' 
' Class: cBaseCitationTemplate
' 
'---------------------------------------------------------------------------------------

<FENRIZATableInfoAttribute("tblCitationTemplate", "(tblCitationTemplate table has no MS_Description Extended Property)", FENRIZATableInfoAttribute.eClassType.Normal, FENRIZATableInfoAttribute.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCitationTemplate", CollectionClassName:="cCitationTemplates", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Serializable(), ComponentModel.Category("Foreign Parents"), ComponentModel.Description("(tblCitationTemplate table has no MS_Description Extended Property) - Individual Row Class for the tblCitationTemplate Table")> _
Public MustInherit Class cBaseCitationTemplate : Inherits FENRIZABaseClassItem

#Region "Class Variables"
''' <summary>
''' Holds a cGlobal only when the constructor received one other than GlobalsShared, so Nothing here
''' means the shared global is in use.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing
Protected _CitationTemplateID As Integer = 0
Protected _TemplateKey As String = String.Empty
Protected _TemplateDescription As String = String.Empty
''' <summary>
''' These in-memory defaults are what a new, unloaded row holds; the getdate() and ((0)) defaults in
''' the DBColumn attributes below belong to the database columns.
''' </summary>
Protected _DefaultZoomFactor As Double = 0
Protected _DefaultScrollX As Integer = 0
Protected _DefaultScrollY As Integer = 0
Protected _CreateByUserID As Integer = 0
Protected _CreateDate As DateTime = DateTime.MinValue
Protected _ModifyByUserID As Integer = 0
Protected _ModifyDate As DateTime = DateTime.MinValue
''' <summary>
''' Permits access to the GlobalClass Shared variable of the Global Database class
''' </summary>
''' <returns>cGlobal Class</returns>
Public ReadOnly Property GlobalClass() As cGlobal
    Get
' Falls back to GlobalsShared whenever no private global was stored, so callers always get a
' usable cGlobal without checking for Nothing.
If _GlobalClass IsNot Nothing Then
Return _GlobalClass
End If
Return GlobalsShared
    End Get
End Property

#End Region

#Region "Constructor Region"

''' <summary>
''' This constructor creates an empty object/class for the given database and global class
''' Please remember to add the object/class to the collection and Save at the Collection
''' level
''' </summary>
''' <param name="pDB">FENRIZADataBase</param>
''' <param name="pGlobal">cGlobal</param>
''' <remarks>Please remember to add the object/class to the collection and Save at the Collection
''' level</remarks>
Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
MyBase.New(pDB)
' Passing Nothing or the shared global leaves _GlobalClass as Nothing, and GlobalClass then
' returns GlobalsShared.
If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
_GlobalClass = pGlobal
End If
' A database that is Nothing or is DataBaseShared is not copied into _DB_ here; only a distinct
' database is stored by this constructor.
If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
_DB_ = pDB
End If
' Init runs after the global and database fields are assigned, so any override of Init can already
' see them.
Init()
End Sub

''' <summary>
''' This constructor creates an empty object/class and NOT linked to the Parent collection
''' </summary>
Public Sub New()
MyBase.New()
Init()
End Sub

''' <summary>
''' Runs MyBase.Init first, so the True written next is not overwritten by the base class's own
''' initialisation.
''' </summary>
Public Overrides Sub Init()
MyBase.Init()
' Marks this row as owning child rows, namely the tblCitationTemplateField rows exposed by
' CitationTemplateFields.
_HasChildTable = True
End Sub

''' <summary>
''' Kept out of designers and data binding, because it is a back-reference to the owning collection
''' rather than a column.
''' </summary>
<ComponentModel.Browsable(False), ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentCitationTemplates() As cCitationTemplates
Get
' Returns Nothing when the row belongs to no collection, and CType throws InvalidCastException if
' the parent collection is some other type.
Return CType(Me.ParentCollection, cCitationTemplates)
End Get
End Property

#End Region

#Region "Public Properties"

#Region "International ID Property"

''' <summary>
''' Management of the object/class ID or International ID field
''' </summary>
''' <value>Manages the CitationTemplateID property of the class cCitationTemplate</value>
''' <returns>Integer variable stored in the class variable _CitationTemplateID</returns>
''' <remarks>Represents the CitationTemplateID property of this class</remarks>
Public Overrides Property ID() As Integer
Get
' ID reads and writes the same field as CitationTemplateID. Unlike that property, its setter calls
' no ValueChanged, raises no CitationTemplateIDChanged and keeps the cached child collection.
Return Me._CitationTemplateID
End Get
Set(ByVal value As Integer)
_CitationTemplateID = value
End Set
End Property

''' <summary>
''' Each of these events is raised only by its matching property setter, only when the value
''' actually differs, and only while _bSuppressDirty is False.
''' </summary>
<ComponentModel.Description("Event fired when the value in the ""CitationTemplateID"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event CitationTemplateIDChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""TemplateKey"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event TemplateKeyChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""TemplateDescription"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event TemplateDescriptionChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""DefaultZoomFactor"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event DefaultZoomFactorChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""DefaultScrollX"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event DefaultScrollXChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""DefaultScrollY"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event DefaultScrollYChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event CreateByUserIDChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event CreateDateChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As EventHandler

<ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), ComponentModel.Category("Field Change Events")> _
Public Event ModifyDateChanged As EventHandler

''' <summary>
''' Primary Key/Identity value of tblCitationTemplate
''' </summary>
''' <value>MaxLength=4, PrimaryKey=True, Identity=True, Integer</value>
''' <returns>Integer</returns>
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key/Identity value of tblCitationTemplate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CitationTemplateID"), ComponentModel.Description("Primary Key/Identity value of tblCitationTemplate"), ComponentModel.Category("Database Fields")> _
Public Overridable Property CitationTemplateID() As Integer
Get
Return _CitationTemplateID
End Get
Set(ByVal value As Integer)
' An equal value is a no-op. Setting 7 over a stored 7 neither calls ValueChanged nor raises the
' event.
If _CitationTemplateID <> value Then
' The cached child rows were loaded for the old key, so they are dropped. The next read of
' CitationTemplateFields queries again with the new ID.
_FKT_CitationTemplateFields = Nothing
' ValueChanged receives the old value before the field is overwritten; every setter below keeps
' this order.
ValueChanged("CitationTemplateID", _CitationTemplateID, value)
_CitationTemplateID = value
' _bSuppressDirty silences only the event; ValueChanged has already been called and the field is
' already updated.
If _bSuppressDirty = False Then
	RaiseEvent CitationTemplateIDChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' Key of the citation template
''' </summary>
''' <value>MaxLength=50, AnsiString</value>
''' <returns>String</returns>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Key of the citation template", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TemplateKey"), ComponentModel.Description("Key of the citation template"), ComponentModel.Category("Database Fields")> _
Public Overridable Property TemplateKey() As String
Get
Return _TemplateKey
End Get
Set(ByVal value As String)
' The stored value is trimmed but the incoming one is not. Setting "ABC " over a
' stored "ABC" counts as a change and fires the event. Nothing is treated as an
' empty string, so it clears a non-empty stored key.
If value Is Nothing Then value = String.Empty
If _TemplateKey <> value Then
' The length test runs on the untrimmed value. Fifty letters followed by two spaces (52
' characters) throws, even though the stored trimmed key would be 50.
If value.Length > 50 Then
	Throw New MaxLengthExceededException(value, 50, GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
End If
' ValueChanged is given the untrimmed new value, while the field receives the trimmed one.
ValueChanged("TemplateKey", _TemplateKey, value)
_TemplateKey = value.Trim
If _bSuppressDirty = False Then
	RaiseEvent TemplateKeyChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' Description of the citation template
''' </summary>
''' <value>MaxLength=255, AnsiString</value>
''' <returns>String</returns>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the citation template", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TemplateDescription"), ComponentModel.Description("Description of the citation template"), ComponentModel.Category("Database Fields")> _
Public Overridable Property TemplateDescription() As String
Get
Return _TemplateDescription
End Get
Set(ByVal value As String)
If value Is Nothing Then value = String.Empty
' Works like TemplateKey: the incoming text is compared untrimmed, and Nothing is treated as an
' empty string.
If _TemplateDescription <> value Then
' As with the key, 255 characters plus trailing spaces throws MaxLengthExceededException before
' any trimming.
If value.Length > 255 Then
	Throw New MaxLengthExceededException(value, 255, GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
End If
ValueChanged("TemplateDescription", _TemplateDescription, value)
_TemplateDescription = value.Trim
If _bSuppressDirty = False Then
	RaiseEvent TemplateDescriptionChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' Default ZoomFactor for citation image viewer
''' </summary>
''' <value>MaxLength=8, Double</value>
''' <returns>Double</returns>
<DBColumn(True, DbType.Double, PrimaryKey:=False, Description:="Default ZoomFactor for citation image viewer", MaxLength:=8, DefaultValue:="", NativeType:="float", OBTS:=False, ColumnName:="DefaultZoomFactor"), ComponentModel.Description("Default ZoomFactor for citation image viewer"), ComponentModel.Category("Database Fields")> _
Public Overridable Property DefaultZoomFactor() As Double
Get
Return _DefaultZoomFactor
End Get
Set(ByVal value As Double)
' Under Double comparison NaN is never equal to itself, so assigning NaN over a stored NaN still
' counts as a change and raises the event.
If _DefaultZoomFactor <> value Then
ValueChanged("DefaultZoomFactor", _DefaultZoomFactor, value)
_DefaultZoomFactor = value
If _bSuppressDirty = False Then
	RaiseEvent DefaultZoomFactorChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' Default ScrollPosition X coordinate
''' </summary>
''' <value>MaxLength=4, Int32</value>
''' <returns>Integer</returns>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default ScrollPosition X coordinate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DefaultScrollX"), ComponentModel.Description("Default ScrollPosition X coordinate"), ComponentModel.Category("Database Fields")> _
Public Overridable Property DefaultScrollX() As Integer
Get
Return _DefaultScrollX
End Get
Set(ByVal value As Integer)
' Scroll coordinates are stored as given; no range or sign check is made here.
If _DefaultScrollX <> value Then
ValueChanged("DefaultScrollX", _DefaultScrollX, value)
_DefaultScrollX = value
If _bSuppressDirty = False Then
	RaiseEvent DefaultScrollXChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' Default ScrollPosition Y coordinate
''' </summary>
''' <value>MaxLength=4, Int32</value>
''' <returns>Integer</returns>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default ScrollPosition Y coordinate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DefaultScrollY"), ComponentModel.Description("Default ScrollPosition Y coordinate"), ComponentModel.Category("Database Fields")> _
Public Overridable Property DefaultScrollY() As Integer
Get
Return _DefaultScrollY
End Get
Set(ByVal value As Integer)
If _DefaultScrollY <> value Then
ValueChanged("DefaultScrollY", _DefaultScrollY, value)
_DefaultScrollY = value
If _bSuppressDirty = False Then
	RaiseEvent DefaultScrollYChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' Party ID that created this record
''' </summary>
''' <value>MaxLength=4, Int32</value>
''' <returns>Integer</returns>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Description("Party ID that created this record"), ComponentModel.Category("Database Fields")> _
Public Overridable Property CreateByUserID() As Integer
Get
Return _CreateByUserID
End Get
Set(ByVal value As Integer)
' The ModifyByUserID, CreateDate and ModifyDate setters follow the same path. None of them fills
' in a user or a date by itself; callers must set them.
If _CreateByUserID <> value Then
ValueChanged("CreateByUserID", _CreateByUserID, value)
_CreateByUserID = value
If _bSuppressDirty = False Then
	RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' The date/time this record was created.
''' </summary>
''' <value>MaxLength=8, DateTime</value>
''' <returns>DateTime</returns>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Description("The date/time this record was created."), ComponentModel.Category("Database Fields")> _
Public Overridable Property CreateDate() As DateTime
Get
Return _CreateDate
End Get
Set(ByVal value As DateTime)
' DateTime equality compares ticks. A value equal to the stored DateTime.MinValue default is
' therefore no change.
If _CreateDate <> value Then
ValueChanged("CreateDate", _CreateDate, value)
_CreateDate = value
If _bSuppressDirty = False Then
	RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' Party ID that last modified this record.
''' </summary>
''' <value>MaxLength=4, Int32</value>
''' <returns>Integer</returns>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Description("Party ID that last modified this record."), ComponentModel.Category("Database Fields")> _
Public Overridable Property ModifyByUserID() As Integer
Get
Return _ModifyByUserID
End Get
Set(ByVal value As Integer)
If _ModifyByUserID <> value Then
ValueChanged("ModifyByUserID", _ModifyByUserID, value)
_ModifyByUserID = value
If _bSuppressDirty = False Then
	RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property

''' <summary>
''' The last date/time this record was modified.
''' </summary>
''' <value>MaxLength=8, DateTime</value>
''' <returns>DateTime</returns>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Description("The last date/time this record was modified."), ComponentModel.Category("Database Fields")> _
Public Overridable Property ModifyDate() As DateTime
Get
Return _ModifyDate
End Get
Set(ByVal value As DateTime)
If _ModifyDate <> value Then
ValueChanged("ModifyDate", _ModifyDate, value)
_ModifyDate = value
If _bSuppressDirty = False Then
	RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
End If
End If
End Set
End Property


#End Region

#Region "Foreign Key Child Table Region"

''' <value>Collection of cCitationTemplateFields FKT_CitationTemplateFields</value>
''' <returns>cCitationTemplateFields</returns>
<ForeignKeyTable("tblCitationTemplateField", "CitationTemplateID", "tblCitationTemplate", "CitationTemplateID", CascadeSave:=True), ComponentModel.Description("Returns a Collection of rows from dbo.tblCitationTemplate ((tblCitationTemplate table has no MS_Description Extended Property)) based on values of CitationTemplateID "), ComponentModel.Category("ForeignKeyChildProperty")>
Public Overridable ReadOnly Property CitationTemplateFields() As cCitationTemplateFields
    Get
        ' The collection is built once and reused until CitationTemplateID changes or Dispose
        ' clears it.
        If _FKT_CitationTemplateFields Is Nothing Then
            ' Built with _DB_ and with _GlobalClass, which is Nothing when the shared global is in
            ' use.
            _FKT_CitationTemplateFields = New cCitationTemplateFields(_DB_, _GlobalClass)
            ' A row whose ID is 0 or less has no stored key. It gets an empty collection with no
            ' query, but that collection is still linked to this row below.
            If Me.ID > 0 Then
                ' The column list and table name come from the child collection itself, and the
                ' key is passed as a parameter rather than concatenated. The SQL Server NOLOCK
                ' hint reads without taking shared locks.
                Dim sSQL As String = "SELECT " & _FKT_CitationTemplateFields.GetCSVListofDBFields & " FROM " & _FKT_CitationTemplateFields.GetTableName & " WITH (NOLOCK) WHERE CitationTemplateID = @CitationTemplateID"
                Dim loData As DbCommand = _DB.GetCommand(sSQL)
                loData.Parameters.Add(_DB.Param("@CitationTemplateID", CitationTemplateID))
                Try
                    ' If Load throws, the cache is reset to Nothing and the exception is rethrown,
                    ' so the next read of the property retries the query.
                    _FKT_CitationTemplateFields.Load(loData)
                Catch
                    _FKT_CitationTemplateFields = Nothing
                    Throw
                Finally
                    ' The command is disposed whether the load succeeded or failed.
                    loData.Dispose()
                End Try
            End If
            ' Both parent links are set on every newly built collection, loaded or empty. CType
            ' throws if the concrete object is not a cCitationTemplate.
            _FKT_CitationTemplateFields.ParentItem = Me
            _FKT_CitationTemplateFields.ParentCitationTemplate = CType(Me, cCitationTemplate)
            ' InitChildClass runs last, after the parent links exist.
            InitChildClass(_FKT_CitationTemplateFields)
        End If
        Return _FKT_CitationTemplateFields
    End Get
End Property
''' <summary>
''' Cache behind CitationTemplateFields. It is Nothing until first read, and it is reset by the
''' CitationTemplateID setter, by a failed load and by Dispose.
''' </summary>
Protected _FKT_CitationTemplateFields As cCitationTemplateFields = Nothing

#End Region

#End Region

#Region " IDisposable Support "
''' <summary>
''' Runs the base disposal first, then releases the references held here. The child collection is
''' only released; its Dispose is not called from here.
''' </summary>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
MyBase.Dispose(disposing)
    ' Code to dispose the class variables.
_FKT_CitationTemplateFields = Nothing
' After disposal GlobalClass falls back to GlobalsShared, because the private global is gone.
_GlobalClass = Nothing
End Sub

#End Region

End Class
