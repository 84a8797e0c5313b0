' Holds one row of the purge-documentation table as an abstract base item. Each column has a
' backing field and a property whose setter ignores an unchanged value, passes the old and new
' values to ValueChanged before storing, and then raises that column's change event unless
' _bSuppressDirty is set. Both constructors end in Init, which marks the row as having no child
' table. A global context passed to the constructor is kept only when it differs from the shared
' one in CourtDataLayer, so GlobalClass otherwise resolves to the shared instance. Dispose drops
' the instance-level context after the base cleanup.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

<Serializable(),
FENRIZATableInfo("tblStorageItemTypePurgeDocumentation", "Stores info regarding what documentation is needed before an item can be purged.", 0, 1, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageItemTypePurgeDocumentation", CollectionClassName:="cStorageItemTypePurgeDocumentations", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False),
Category("Foreign Parents"),
Description("Stores info regarding what documentation is needed before an item can be purged. - Individual Row Class for the tblStorageItemTypePurgeDocumentation Table")> _
Public MustInherit Class cBaseStorageItemTypePurgeDocumentation
    Inherits FENRIZABaseClassItem
#Region "class properties"

    ''' <summary>
    ''' Stays Nothing unless the constructor receives a context other than
    ''' CourtDataLayer.GlobalsShared; Nothing means "use the shared context", not "no context".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Reading GlobalClass always yields a context: the instance one when set, otherwise
            ' the shared one, including after Dispose has cleared the field.
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region 'class properites

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB first; the checks below then decide what this class
        ' also records on its own fields.
        MyBase.New(pDB)

        ' A context identical to the shared one is not stored, so the item keeps following
        ' GlobalsShared through the getter instead of holding a second reference to it.
        If (pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: it is stored in _DB_ only when it is non-null and
        ' is not CourtDataLayer.DataBaseShared.
        If (pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        ' Runs last so that Init and any override of it see the stored context and database.
        Init()
    End Sub

    ''' <summary>
    ''' Implicitly calls the base parameterless constructor, leaves both fields unset so the shared
    ''' instances apply, and then runs the same Init as the other constructor.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Calls the base Init first and then clears _HasChildTable, so this class's value wins over
    ''' anything the base sets.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentStorageItemTypePurgeDocumentations() As cStorageItemTypePurgeDocumentations
        Get
            ' DirectCast passes Nothing through when there is no parent collection, and throws
            ' InvalidCastException when the parent is a collection of another type.
            Return DirectCast(ParentCollection, cStorageItemTypePurgeDocumentations)
        End Get
    End Property
#End Region 'constructors

#Region "public properties"
    ''' <summary>
    ''' Reads and writes the same backing field as StorageItemTypePurgeDocumentationID, but the
    ''' setter assigns it directly, with no equality check, no ValueChanged call and no change
    ''' event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _StorageItemTypePurgeDocumentationID
        End Get
        Set(ByVal value As Integer)
            _StorageItemTypePurgeDocumentationID = value
        End Set
    End Property

#End Region 'Public Properties

#Region "Events"

    ''' <summary>
    ''' Each event below is raised by its property setter only after the new value is stored, only
    ''' when the value actually changed, and never while _bSuppressDirty is true.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""StorageItemTypePurgeDocumentationID"" property changes.")> Public Event StorageItemTypePurgeDocumentationIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Code"" property changes.")> Public Event CodeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Description"" property changes.")> Public Event DescriptionChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""StorageItemTypeID"" property changes.")> Public Event StorageItemTypeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeID"" property changes.")> Public Event CourtTypeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""EvidenceType"" property changes.")> Public Event EvidenceTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler


#End Region 'Events

#Region "field variables"
    ''' <summary>
    ''' These defaults are what a new row holds before loading or assignment. Integer IDs start at
    ''' 0, and strings start empty rather than Nothing, so the first string comparison in a setter
    ''' works.
    ''' </summary>
    Protected _StorageItemTypePurgeDocumentationID As Integer = 0
    Protected _Code As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _StorageItemTypeID As Integer = 0
    Protected _CourtTypeID As Integer = 0
    Protected _EvidenceType As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue, so an unset CreateDate or ModifyDate
    ''' compares equal to Date.MinValue rather than being null.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region 'field variables

#Region "Database Fields"


#Region "StorageItemTypePurgeDocumentationID - Primary Key DB Field (int)"
    ''' <summary>
    ''' Primary Key ID Identity field for tblStorageItemTypePurgeDocumentation
    ''' </summary>
    <Category("Database Fields")> _
    <Description("Primary Key ID Identity field for tblStorageItemTypePurgeDocumentation")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblStorageItemTypePurgeDocumentation", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemTypePurgeDocumentationID")> _
    Public Overridable Property StorageItemTypePurgeDocumentationID() As Integer
        Get
            Return _StorageItemTypePurgeDocumentationID
        End Get
        Set(ByVal Value As Integer)
            ' Setting the current value again returns early, so ValueChanged is not called and no
            ' event fires.
            If _StorageItemTypePurgeDocumentationID = Value Then Exit Property

            ' Called before the assignment, so the first argument is still the old value.
            ValueChanged("StorageItemTypePurgeDocumentationID", _StorageItemTypePurgeDocumentationID, Value)

            _StorageItemTypePurgeDocumentationID = Value
            If Not _bSuppressDirty Then
                RaiseEvent StorageItemTypePurgeDocumentationIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'StorageItemTypePurgeDocumentationID - Primary Key DB Field (int)

#Region "Code - DB Field (varchar)"
    ''' <summary>
    ''' Code
    ''' </summary>
    <Category("Database Fields")> _
    <Description("Code")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Code")> _
    Public Overridable Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as an empty string, so assigning Nothing when
            ' _Code is empty exits here. Otherwise a Nothing value reaches Value.Length and throws
            ' NullReferenceException.
            If _Code = Value Then Exit Property
            ' The 50-character limit is checked on the untrimmed input. For example, 48 letters
            ' plus 3 trailing spaces is 51 characters and throws, even though the trimmed value
            ' would be 48.
            If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

            ' ValueChanged receives the untrimmed input, while the field below stores the trimmed
            ' form.
            ValueChanged("Code", _Code, Value)

            ' Leading and trailing spaces are removed before storing, so the getter can return a
            ' string different from the one assigned.
            _Code = Value.Trim
            If Not _bSuppressDirty Then
                RaiseEvent CodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'Code - DB Field (varchar)

#Region "Description - DB Field (varchar)"
    ''' <summary>
    ''' Description of the document or more likely the document name.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("Description of the document or more likely the document name.")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the document or more likely the document name.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' Description has no length check here; the column attribute gives MaxLength -1. As
            ' with Code, a Nothing value gets past this line only when the stored description is
            ' empty, and otherwise throws at Value.Trim.
            If _Description = Value Then Exit Property

            ValueChanged("Description", _Description, Value)

            ' Stored trimmed, like Code, while ValueChanged above is given the untrimmed input.
            _Description = Value.Trim
            If Not _bSuppressDirty Then
                RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'Description - DB Field (varchar)

#Region "StorageItemTypeID - DB Field (int)"
    ''' <summary>
    ''' ID from tblStorageItemType to which this record is associated.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("ID from tblStorageItemType to which this record is associated.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblStorageItemType to which this record is associated.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemTypeID")> _
    Public Overridable Property StorageItemTypeID() As Integer
        Get
            Return _StorageItemTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Integer setters below follow the same order: skip when equal, report old and new
            ' values, store, then raise the event.
            If _StorageItemTypeID = Value Then Exit Property

            ValueChanged("StorageItemTypeID", _StorageItemTypeID, Value)

            _StorageItemTypeID = Value
            If Not _bSuppressDirty Then
                RaiseEvent StorageItemTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'StorageItemTypeID - DB Field (int)

#Region "CourtTypeID - DB Field (int)"
    ''' <summary>
    ''' ID from tblCourtType (if applicable...casefiles only at the moment) to which this record is associated.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("ID from tblCourtType (if applicable...casefiles only at the moment) to which this record is associated.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourtType (if applicable...casefiles only at the moment) to which this record is associated.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            If _CourtTypeID = Value Then Exit Property

            ValueChanged("CourtTypeID", _CourtTypeID, Value)

            _CourtTypeID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'CourtTypeID - DB Field (int)

#Region "EvidenceType - DB Field (int)"
    ''' <summary>
    ''' Evidence Type (smallint converted code from tblLookup.LookupGroup = 'EvidenceType') 6/30/2010-- Changed to EvidenceID from tblEvidence to which this record is related.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("Evidence Type (smallint converted code from tblLookup.LookupGroup = 'EvidenceType') 6/30/2010-- Changed to EvidenceID from tblEvidence to which this record is related.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Evidence Type (smallint converted code from tblLookup.LookupGroup = 'EvidenceType') 6/30/2010-- Changed to EvidenceID from tblEvidence to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EvidenceType")> _
    Public Overridable Property EvidenceType() As Integer
        Get
            Return _EvidenceType
        End Get
        Set(ByVal Value As Integer)
            If _EvidenceType = Value Then Exit Property

            ValueChanged("EvidenceType", _EvidenceType, Value)

            _EvidenceType = Value
            If Not _bSuppressDirty Then
                RaiseEvent EvidenceTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'EvidenceType - DB Field (int)

#Region "CreateByUserID - DB Field (int)"
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("Party ID that created this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Exit Property

            ValueChanged("CreateByUserID", _CreateByUserID, Value)

            _CreateByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'CreateByUserID - DB Field (int)

#Region "CreateDate - DB Field (datetime)"
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares the full date and time, so a value that differs only in its
            ' time part counts as a change.
            If _CreateDate = Value Then Exit Property

            ValueChanged("CreateDate", _CreateDate, Value)

            _CreateDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'CreateDate - DB Field (datetime)

#Region "ModifyByUserID - DB Field (int)"
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Exit Property

            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'ModifyByUserID - DB Field (int)

#Region "ModifyDate - DB Field (datetime)"
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate = Value Then Exit Property

            ValueChanged("ModifyDate", _ModifyDate, Value)

            _ModifyDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region 'ModifyDate - DB Field (datetime)


#End Region 'Database Fields


#Region "Dispose"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first; clearing _GlobalClass afterwards makes GlobalClass fall back
        ' to the shared context from then on.
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
    End Sub

#End Region 'Dispose

End Class 'cBaseStorageItemTypePurgeDocumentation
