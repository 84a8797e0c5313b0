' Abstract base for one tblUserActiveCase row: it holds the key, the case foreign key and the
' audit columns in protected fields that typed properties wrap. Each column setter ignores a value
' equal to the current one; otherwise it reports the old and new values to ValueChanged, stores
' the new value, and raises that column's change event unless _bSuppressDirty is set. Both
' constructors call Init last. The database and cGlobal are kept only when they differ from the
' shared instances, so GlobalClass falls back to GlobalsShared. ID reads and writes the same key
' field but skips change tracking.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cBaseUserActiveCase
''' -----------------------------------------------------------------------------
''' <summary>
'''(tblUserActiveCase table has no MS_Description Extended Property) - Individual Row Class for the tblUserActiveCase Table
''' </summary>
''' <history>
''' 	[Administrator]	5/13/2018	Created
''' </history>
''' <CodeTemplate>Table_Item</CodeTemplate>
<FENRIZATableInfo("tblUserActiveCase", "(tblUserActiveCase table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cUserActiveCase", CollectionClassName:="cUserActiveCases", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
 <Serializable()> _
 <System.ComponentModel.Description("(tblUserActiveCase table has no MS_Description Extended Property) - Individual Row Class for the tblUserActiveCase Table")> _
 <System.ComponentModel.Category("Foreign Parents")> _
Public MustInherit Class cBaseUserActiveCase
    Inherits FENRIZABaseClassItem
    ''' <summary>
    ''' Stays Nothing when the constructor receives Nothing or the shared global itself, so the
    ''' shared instance is never held here and GlobalClass resolves it on each read.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _UserActiveCaseID As Integer = 0      ' Primary Key Column
    Protected _CaseID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Nothing for a Date is its default, Date.MinValue, and not a null, so an unset CreateDate
    ''' compares equal to Date.MinValue.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
#Region " Class Definition "
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Callers should read GlobalClass rather than the field, because the field is Nothing
            ' whenever the shared global is in use.
            Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The global is stored only if it is non-null and not the shared one; otherwise the field
        ' keeps its Nothing default.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is overwritten only for a non-null database that is not the shared one.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after the fields are assigned, so any override of Init can already see the
        ' chosen database and global.
        Init()
    End Sub
    ''' <summary>
    ''' This constructor leaves _GlobalClass as Nothing, so GlobalClass always yields GlobalsShared
    ''' for instances built this way.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub
    Public Overrides Sub Init()
        MyBase.Init()
        ' Marks this row type as having no child table; the flag is set after MyBase.Init so the
        ' base's own initialisation cannot replace it.
        _HasChildTable = False
    End Sub
#End Region
#Region "Item Collection Definition"
    ''' <summary>Parent Type Collection, if Available</summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentUserActiveCases() As cUserActiveCases
        Get
            ' Returns the base ParentCollection typed as cUserActiveCases; it is Nothing when the
            ' row was not loaded through a collection.
            Return ParentCollection
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Shares _UserActiveCaseID with the UserActiveCaseID property.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _UserActiveCaseID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly, so unlike the UserActiveCaseID setter it calls no
            ' ValueChanged and raises no UserActiveCaseIDChanged event.
            _UserActiveCaseID = Value
        End Set
    End Property
#Region "UserActiveCaseID"
    ''' <summary>Event fired when the value in the "UserActiveCaseID" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""UserActiveCaseID"" property changes.")> _
    Public Event UserActiveCaseIDChanged As EventHandler
#End Region
#Region "CaseID"
    ''' <summary>Event fired when the value in the "CaseID" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
    Public Event CaseIDChanged As EventHandler
#End Region
#Region "CreateByUserID"
    ''' <summary>Event fired when the value in the "CreateByUserID" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
#End Region
#Region "CreateDate"
    ''' <summary>Event fired when the value in the "CreateDate" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
#End Region
#Region "ModifyByUserID"
    ''' <summary>Event fired when the value in the "ModifyByUserID" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
#End Region
#Region "ModifyDate"
    ''' <summary>Event fired when the value in the "ModifyDate" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
#End Region
#Region " Columns "
    ''' <summary>The primary key for the record.</summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for the record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="UserActiveCaseID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The primary key for the record.")> _
    Public Overridable Property UserActiveCaseID() As Integer
        Get
            Return _UserActiveCaseID
        End Get
        Set(ByVal Value As Integer)
            ' A same-value assignment is a no-op: no ValueChanged call and no event.
            If _UserActiveCaseID <> Value Then
                ' ValueChanged must run before the field is overwritten, since it is handed the
                ' old value, which is lost after the next line.
                ValueChanged("UserActiveCaseID", _UserActiveCaseID, Value)
                _UserActiveCaseID = Value
                ' _bSuppressDirty blocks only the event; ValueChanged has already run and the new
                ' value is stored either way.
                If Not _bSuppressDirty Then
                    RaiseEvent UserActiveCaseIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>Foreign key to the related tblCase record.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to the related tblCase record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Foreign key to the related tblCase record.")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' For example, with CaseID = 5, assigning 7 calls ValueChanged("CaseID", 5, 7), stores
            ' 7 and raises CaseIDChanged unless suppressed; assigning 7 again then does nothing.
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>The user responsible for creating this record. </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user responsible for creating this record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The user responsible for creating this record. ")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Obsolete attribute makes the compiler warn at every use of CreateDate, although the
    ''' property behaves like the other columns.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Dates compare by value, so re-assigning the same date and time raises no event.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>The last user to modify this record. </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last user to modify this record. ")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ' Gets the same old-before-new ValueChanged call as every other column, keyed by
                ' the column name string.
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>The last datetime this record was modified.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last datetime this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last datetime this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ' Like the other setters, the string passed to ValueChanged matches the column
                ' name in the DBColumn attribute above.
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region 'Field Declarations
    ''' <summary>
    ''' Runs the base disposal first, then drops the global reference.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Only the reference is cleared; the global may be the shared instance that other objects
        ' use, so it is not disposed.
        _GlobalClass = Nothing 'Shared, don't dispose.
    End Sub
End Class
