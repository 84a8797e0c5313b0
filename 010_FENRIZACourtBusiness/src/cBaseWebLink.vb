' Row object for one tblWebLink record. Each column is kept in a protected backing field behind an
' overridable property, and the property's DBColumn attribute describes that column. When a setter
' receives a different value, it passes the old and new value to ValueChanged, stores the new
' value and raises the matching Changed event unless _bSuppressDirty is set. A constructor keeps
' its database and global context only when they differ from the shared CourtDataLayer ones, then
' runs Init. GlobalClass returns GlobalsShared whenever no private context is held, including
' after Dispose has dropped it.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports ElvaRo
''' <summary>
''' (tblWebLink table has no MS_Description Extended Property) - Individual Row Class for the tblWebLink Table
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblWebLink", "(tblWebLink table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cWebLink", CollectionClassName:="cWebLinks", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<System.ComponentModel.Category("Foreign Parents")>
<System.ComponentModel.Description("(tblWebLink table has no MS_Description Extended Property) - Individual Row Class for the tblWebLink Table")>
Public MustInherit Class cBaseWebLink
    Inherits FENRIZABaseClassItem

#Region "GlobalsShared"
    ''' <summary>
    ''' Holds a context only when one other than the shared global was supplied; Nothing means the
    ''' shared one applies.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Returns GlobalsShared when the field is empty, which covers an object built with no
            ' context or with the shared one, and an object already disposed.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region

#Region "New and Init"

    ''' <summary>
    ''' The base constructor receives pDB first. The checks after it keep per-object references only
    ''' for non-null, non-shared arguments, and Init runs after they are stored.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' Passing CourtDataLayer.GlobalsShared leaves _GlobalClass as Nothing, so GlobalClass
            ' reports GlobalsShared instead of holding its own reference.
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' _DB_ is overwritten only by a non-null database that is not
        ' CourtDataLayer.DataBaseShared; otherwise whatever the base constructor set is kept.
        If pDB IsNot CourtDataLayer.DataBaseShared Then
            If pDB IsNot Nothing Then
                _DB_ = pDB
            End If
        End If
        Call Init()
    End Sub

    ''' <summary>
    ''' Creates the object without a context: GlobalClass then reports GlobalsShared, and _DB_ keeps
    ''' whatever the base constructor sets.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

    ''' <summary>
    ''' Base initialisation runs first, then the row is marked as having no child table, so this
    ''' value wins over anything the base Init sets.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub


#End Region

#Region "Parent ReadOnly Properties"


    ''' <summary>
    ''' Exposes the base ParentCollection as a cWebLinks; the attributes keep it out of data binding
    ''' and property browsers.
    ''' </summary>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ListBindable(False)>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentWebLinks() As cWebLinks
        Get
            Return ParentCollection
        End Get
    End Property


#End Region


#Region "tblWebLink Fields"


#Region "Key Field - WebLinkID"
    ''' <summary>
    ''' Primary key backing field, used by both ID and WebLinkID; it is 0 until a value is assigned
    ''' or loaded.
    ''' </summary>
    Protected _WebLinkID As Int32 = 0

    <System.ComponentModel.Description("Event fired when the value in the ""WebLinkID"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event WebLinkIDChanged As EventHandler

    ''' <summary>
    ''' Key accessor from the base class. Its setter writes _WebLinkID directly, so unlike WebLinkID
    ''' it skips ValueChanged and never raises WebLinkIDChanged.
    ''' </summary>
    Public Overrides Property ID As Integer
        Get
            Return _WebLinkID
        End Get
        Set(ByVal Value As Integer)
            _WebLinkID = Value
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Link primary key.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="WebLinkID")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Link primary key.")>
    Public Overridable Property WebLinkID() As Int32
        Get
            Return _WebLinkID
        End Get
        Set(ByVal Value As Int32)
            ' Equal values are ignored, so assigning the current key again neither calls
            ' ValueChanged nor raises the event.
            If _WebLinkID <> Value Then
                ' ValueChanged is called before the assignment so that it still receives the old
                ' value from the field.
                ValueChanged("WebLinkID", _WebLinkID, Value)
                _WebLinkID = Value
                ' The event is raised only when _bSuppressDirty is False; the field itself has
                ' already changed either way.
                If Not _bSuppressDirty Then RaiseEvent WebLinkIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "LinkGroup Field"
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so the setter's first comparison runs against
    ''' an empty value.
    ''' </summary>
    Protected _LinkGroup As String = String.Empty

    <System.ComponentModel.Description("Event fired when the value in the ""LinkGroup"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event LinkGroupChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Link group.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LinkGroup")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Link group.")>
    Public Overridable Property LinkGroup() As String
        Get
            Return _LinkGroup
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed input. With the field holding "a", assigning " a "
            ' counts as a change: ValueChanged gets " a ", "a" is stored again and the event
            ' fires. VB treats Nothing as equal to an empty string here, so assigning Nothing to
            ' an empty field does nothing.
            If _LinkGroup <> Value Then
                ' Length is checked before trimming. 48 characters plus two trailing spaces make
                ' 50 and pass, but 49 plus two spaces make 51 and throw, although the trimmed
                ' value would fit.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("LinkGroup", _LinkGroup, Value)
                ' Only the stored value is trimmed; ValueChanged above received Value as it was
                ' passed in.
                _LinkGroup = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent LinkGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "Name Field"
    Protected _Name As String = String.Empty

    <System.ComponentModel.Description("Event fired when the value in the ""Name"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event NameChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.String, PrimaryKey:=False, Description:="Name of the link.", MaxLength:=128, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="Name")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Name of the link.")>
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            If _Name <> Value Then
                ' The limit of 128 matches the column's MaxLength and, as with LinkGroup, applies
                ' to the untrimmed input.
                If Value.Length > 128 Then Throw New MaxLengthExceededException(Value, 128, GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("Name", _Name, Value)
                _Name = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent NameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "URL Field"
    Protected _URL As String = String.Empty

    <System.ComponentModel.Description("Event fired when the value in the ""URL"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event URLChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Url of the link.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="URL")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Url of the link.")>
    Public Overridable Property URL() As String
        Get
            Return _URL
        End Get
        Set(ByVal Value As String)
            ' No length check here: the DBColumn attribute gives this column a MaxLength of -1.
            If _URL <> Value Then
                ValueChanged("URL", _URL, Value)
                _URL = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent URLChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "Description Field"
    Protected _Description As String = String.Empty

    <System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event DescriptionChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the link.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("Description of the link.")>
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' Same pattern as URL: the comparison uses the untrimmed input, there is no length
            ' check, and the stored value is trimmed.
            If _Description <> Value Then
                ValueChanged("Description", _Description, Value)
                _Description = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "CreateByUserID Field"
    Protected _CreateByUserID As Int32 = 0

    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user who created the link.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("The user who created the link.")>
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "CreateDate Field"
    ''' <summary>
    ''' Nothing here means DateTime.MinValue, the value an unset creation date holds and is compared
    ''' against.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing

    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event CreateDateChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date and time of the link's creation.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("The date and time of the link's creation.")>
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only, so a value that differs just in Kind counts
            ' as unchanged and raises no event.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "ModifyByUserID Field"
    Protected _ModifyByUserID As Int32 = 0

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user who last modified the link.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("The user who last modified the link.")>
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "ModifyDate Field"
    ''' <summary>
    ''' Also DateTime.MinValue until it is set or loaded.
    ''' </summary>
    Protected _ModifyDate As DateTime = Nothing

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")>
    <System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date and time the last modification of the link.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("The date and time the last modification of the link.")>
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region


#End Region

#Region "Dispose"

    ''' <summary>
    ''' Base disposal runs first, then the private context is dropped, so afterwards GlobalClass
    ''' reports GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region


End Class
