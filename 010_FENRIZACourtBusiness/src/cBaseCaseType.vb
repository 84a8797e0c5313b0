' Holds one row of the case-type table as a mutable object. Each column has a protected field and
' a property whose setter does several steps in order: it ignores unchanged values, rejects
' strings longer than the column allows, reports the old and incoming value to ValueChanged,
' stores the value (trimmed for strings), and raises a per-field event unless _bSuppressDirty is
' set. Four child collections keyed by CaseTypeID load on their first read and stay cached;
' changing CaseTypeID through its setter, or disposing, drops those caches. The database and
' global context come in through the constructor, and GlobalClass falls back to the shared
' instance when none was supplied.
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

''' <summary>
''' The class is MustInherit, so only derived classes are ever created. The attribute names
''' cCaseType and cCaseTypes as the item and collection classes, and ParentCaseTypes casts the
''' parent collection to cCaseTypes.
''' </summary>
<System.Serializable(), _
    Category("Foreign Parents"), _
    FENRIZATableInfo("tblCaseType", _
    "Stores case type information.  Not to be confused with Court Types!", _
    FENRIZATableInfo.eClassType.BaseClass, _
    FENRIZATableInfo.eCollectionOrItem.Item, _
     ExcludeAudit:=False, _
     ExcludeModify:=False, _
     SingleClassName:="cCaseType", _
     CollectionClassName:="cCaseTypes", _
     IsAdminClass:=True, _
     HasGlobalPointer:=True, _
     IsSettingsClass:=False _
    ), Description("Stores case type information.  Not to be confused with Court Types! - Individual Row Class for the tblCaseType Table")> _
Public MustInherit Class cBaseCaseType
    Inherits FENRIZABaseClassItem
        
#Region "Class Level Declarations"

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global object other than GlobalsShared.
    ''' GlobalClass treats Nothing as "use the shared one". The child collection loaders pass this
    ''' field as it is, so they can receive Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and CaseTypeID. The default 0 makes every child loader skip its
    ''' query, because the loaders only query when ID is greater than 0.
    ''' </summary>
    Protected _CaseTypeID As Int32 = 0
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing. The first setter call therefore
    ''' compares against an empty string; for example, assigning "" to a fresh object counts as no
    ''' change and raises nothing.
    ''' </summary>
    Protected _CaseType As String = String.Empty
    Protected _CaseTypeDescription As String = String.Empty
    Protected _CourtTypeID As Int32 = 0
    ''' <summary>
    ''' Holds at most one character, matching the fixed-length char(1) column; the LastLetter setter
    ''' rejects longer input.
    ''' </summary>
    Protected _LastLetter As String = String.Empty
    Protected _HideOnWeb As Boolean = False
    Protected _ManualAssignCaseNumber As Boolean = False
    ''' <summary>
    ''' Int16 to match the smallint column. The column description lists codes 0, 1 and 2, but the
    ''' setter takes any Int16 value as it is.
    ''' </summary>
    Protected _AssignJudgeMethod As Int16 = 0
    Protected _OverrideDivisionID As Int32 = 0
    Protected _SRSCategory As String = String.Empty
    Protected _SRSCategoryReopen As String = String.Empty
    Protected _CCOCCategory As String = String.Empty
    Protected _Active As Boolean = False
    Protected _AllowDisposeCaseBeforeParties As Boolean = False
    Protected _AllowEFile As Boolean = False
    Protected _CaseNumberFormat As String = String.Empty
    Protected _UniformCaseNumberFormat As String = String.Empty
    Protected _AutoAssignJudgeGroup As String = String.Empty
    Protected _CCISCode As String = String.Empty
    Protected _CCISSpecialReportCategory As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' DateTime.MinValue marks a date that has not been loaded or set. The setters compare against
    ''' it like any other value.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _AlwaysShowImages As Boolean = False
    Protected _AutoAssignJudgeOnReopen As Boolean = False
    Protected _CountyBranchID As Int32 = 0
    Protected _VORRequired As Boolean = False
    Protected _DontSendToRedaction As Boolean = False
    Protected _CaseStyleFormat As String = String.Empty
    Protected _CCISCaseMatrixType As Integer = 0
    Protected _OCROnly As Boolean = False
    Protected _FLACCategory As String = String.Empty
    Protected _CCOCSubType As String = String.Empty
    Protected _AllowEFileNew As Boolean = False
    ''' <summary>
    ''' Last of the column-backed fields. The order of fields here has no effect on the SQL, because
    ''' the child loaders take their field lists from the collections themselves.
    ''' </summary>
    Protected _SequenceNumberID As Int32 = 0

#End Region 'Class Level Declarations

#Region "Constructors & Init"

    ''' <summary>
    ''' Read through this property rather than _GlobalClass when a non-Nothing global object is
    ''' needed. The field alone can be Nothing, while this property never passes on a Nothing field.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A global object supplied to the constructor wins. If none was supplied, or it was
            ' the shared instance itself, the shared instance is returned instead.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds an item bound to a specific database and global context. Init runs last, after both
    ''' references are in place.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB first. The checks below only decide whether this class
        ' also assigns it to _DB_.
        MyBase.New(pDB)
        ' The shared global object is deliberately not stored. For example, passing GlobalsShared
        ' leaves _GlobalClass as Nothing, and GlobalClass still returns GlobalsShared through its
        ' fallback.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is assigned here only for a database that is neither Nothing nor the shared one. In
        ' those two other cases _DB_ keeps whatever the base constructor left in it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        ' Init is overridable and is called from the constructor, so an Init override in a derived
        ' class runs before that derived class's own constructor body.
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless form with no explicit database or global. GlobalClass then always resolves to
    ''' GlobalsShared, and the child collections receive a Nothing global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Both constructors call this method, so it is the single place where per-instance setup for
    ''' this table happens.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so this value wins over anything the base Init assigns to the
        ' flag. It marks that this row has child tables, namely the four foreign-key collections
        ' below.
        Me._HasChildTable = True
    End Sub

#End Region 'Constructors

#Region "Collection Access"

    ''' <summary>
    ''' Hidden from designers and data binding by its attributes. It is a typed view of
    ''' ParentCollection.
    ''' </summary>
    <DescriptionAttribute("Parent Type Collection, if Available"), _
    BrowsableAttribute(False), _
    ListBindableAttribute(False), _
    BindableAttribute(False)> _
    Public Overridable ReadOnly Property ParentCaseTypes() As cCaseTypes
        Get
            ' If ParentCollection is Nothing, DirectCast yields Nothing. If it is a collection of
            ' any other type, the cast throws InvalidCastException rather than returning Nothing.
            Return DirectCast(Me.ParentCollection, cCaseTypes)
        End Get
    End Property

#End Region 'Collection Access

#Region "ID Property"
    ''' <summary>
    ''' Reads and writes _CaseTypeID directly. Setting ID therefore skips ValueChanged, the
    ''' CaseTypeIDChanged event and the reset of the cached child collections that the CaseTypeID
    ''' setter performs.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Returns the same field as CaseTypeID. That keeps the child loaders' ID > 0 test and
            ' their @CaseTypeID parameter in agreement.
            Return Me._CaseTypeID
        End Get
        Set(ByVal value As Integer)
            Me._CaseTypeID = value
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Each event below is raised synchronously by the matching setter, after the field already
    ''' holds the new value, so handlers read the updated property. No event fires when
    ''' _bSuppressDirty is True, when the value is unchanged, or when a setter throws a length
    ''' error.
    ''' </summary>
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CaseTypeID"" property changes.")> _
    Public Event CaseTypeIDChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CaseType"" property changes.")> _
    Public Event CaseTypeChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CaseTypeDescription"" property changes.")> _
    Public Event CaseTypeDescriptionChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CourtTypeID"" property changes.")> _
    Public Event CourtTypeIDChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""LastLetter"" property changes.")> _
    Public Event LastLetterChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""HideOnWeb"" property changes.")> _
    Public Event HideOnWebChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ManualAssignCaseNumber"" property changes.")> _
    Public Event ManualAssignCaseNumberChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""AssignJudgeMethod"" property changes.")> _
    Public Event AssignJudgeMethodChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""OverrideDivisionID"" property changes.")> _
    Public Event OverrideDivisionIDChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""SRSCategory"" property changes.")> _
    Public Event SRSCategoryChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""SRSCategoryReopen"" property changes.")> _
    Public Event SRSCategoryReopenChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CCOCCategory"" property changes.")> _
    Public Event CCOCCategoryChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""Active"" property changes.")> _
    Public Event ActiveChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""AllowDisposeCaseBeforeParties"" property changes.")> _
    Public Event AllowDisposeCaseBeforePartiesChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""AllowEFile"" property changes.")> _
    Public Event AllowEFileChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CaseNumberFormat"" property changes.")> _
    Public Event CaseNumberFormatChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""UniformCaseNumberFormat"" property changes.")> _
    Public Event UniformCaseNumberFormatChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""AutoAssignJudgeGroup"" property changes.")> _
    Public Event AutoAssignJudgeGroupChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CCISCode"" property changes.")> _
    Public Event CCISCodeChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CCISSpecialReportCategory"" property changes.")> _
    Public Event CCISSpecialReportCategoryChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""AlwaysShowImages"" property changes.")> _
    Public Event AlwaysShowImagesChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""AutoAssignJudgeOnReopen"" property changes.")> _
    Public Event AutoAssignJudgeOnReopenChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CountyBranchID"" property changes.")> _
    Public Event CountyBranchIDChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""VORRequired"" property changes.")> _
    Public Event VORRequiredChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""DontSendToRedaction"" property changes.")> _
    Public Event DontSendToRedactionChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CaseStyleFormat"" property changes.")> _
    Public Event CaseStyleFormatChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CCISCaseMatrixType"" property changes.")> _
    Public Event CCISCaseMatrixTypeChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""OCROnly"" property changes.")> _
    Public Event OCROnlyChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""FLACCategory"" property changes.")> _
    Public Event FLACCategoryChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CCOCSubType"" property changes.")> _
    Public Event CCOCSubTypeChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""AllowEFileNew"" property changes.")> _
    Public Event AllowEFileNewChanged As EventHandler
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""SequenceNumberID"" property changes.")> _
    Public Event SequenceNumberIDChanged As EventHandler

#End Region 'Events

#Region "Properties"

#Region "Database Fields"

    ''' <summary>
    ''' Primary key. Its setter does more than the other setters do, because the key decides which
    ''' rows the four child collections load.
    ''' </summary>
    <CategoryAttribute("Database Fields"), _
    DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseType.", _
              MaxLength:=4, DefaultValue:="", OBTS:=False, ColumnName:="CaseTypeID", NativeType:="int"), _
    DescriptionAttribute("Primary key/identity field for tblCaseType.") _
    > _
    Public Overridable Property CaseTypeID() As Int32
        Get
            Return Me._CaseTypeID
        End Get
        Set(ByVal value As Int32)
            ' An equal value changes nothing and leaves the caches alone. For example, assigning
            ' 12 to a row already at 12 keeps all loaded children.
            If Me._CaseTypeID <> value Then
                ' A new key drops the cached child collections, so the next read of each
                ' queries again with the new ID.
                Me._FKT_AutoDispositions = Nothing
                Me._FKT_CasePartyTypes = Nothing
                Me._FKT_CaseTypeFees = Nothing
                Me._FKT_CourtTypeDivisions = Nothing
                ' Called after the caches are cleared but before the field changes, so it sees the
                ' old key in _CaseTypeID and the new one in value.
                Me.ValueChanged("CaseTypeID", Me._CaseTypeID, value)
                ' Assigned only after ValueChanged. Any handler of CaseTypeIDChanged, and the next
                ' read of a child collection, then see the new key.
                Me._CaseTypeID = value
                ' When _bSuppressDirty is True the key still changes and the caches are still
                ' cleared; only the event is withheld.
                If Not Me._bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Case Type (File Type) of the case.  This indicates either the co-defendant letter on the case or the filing type for the specified court type.", _
              MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="CaseType", NativeType:="varchar"), _
    DescriptionAttribute("Case Type (File Type) of the case.  This indicates either the co-defendant letter on the case or the filing type for the specified court type.") _
    > _
    Public Overridable Property CaseType() As String
        Get
            Return Me._CaseType
        End Get
        Set(ByVal value As String)
            ' The comparison uses the untrimmed input. Suppose "CR" is stored and "CR " is
            ' assigned: the two differ, so ValueChanged and the event run, yet the stored value
            ' stays "CR". In VB a Nothing value compares equal to an empty string. It is therefore
            ' ignored while the field is empty; otherwise value.Length is reached with Nothing.
            If Me._CaseType <> value Then
                ' The limit is checked before trimming. A 49-character code followed by two spaces
                ' is 51 characters long and throws, even though the trimmed 49 characters would
                ' fit the 50-character column.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the raw input, not the trimmed string that is actually
                ' stored on the next line.
                Me.ValueChanged("CaseType", Me._CaseType, value)
                ' Trim removes both leading and trailing whitespace; for example, " CR " is stored
                ' as "CR".
                Me._CaseType = value.Trim
                ' Raised after the trimmed value is stored, so handlers read the value as it will
                ' be saved.
                If Not Me._bSuppressDirty Then RaiseEvent CaseTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Case type description.", _
              MaxLength:=255, DefaultValue:="", OBTS:=False, ColumnName:="CaseTypeDescription", NativeType:="varchar"), _
    DescriptionAttribute("Case type description.") _
    > _
    Public Overridable Property CaseTypeDescription() As String
        Get
            Return Me._CaseTypeDescription
        End Get
        Set(ByVal value As String)
            If Me._CaseTypeDescription <> value Then
                ' Same sequence as CaseType but with a 255-character limit. A 256-character string
                ' throws MaxLengthExceededException before ValueChanged is called or the field is
                ' touched.
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CaseTypeDescription", Me._CaseTypeDescription, value)
                ' Stored trimmed, so reading the property back can return a shorter string than
                ' the one assigned.
                Me._CaseTypeDescription = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CaseTypeDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to Parent Court Type", _
              MaxLength:=4, DefaultValue:="((0))", OBTS:=False, ColumnName:="CourtTypeID", NativeType:="int"), _
    DescriptionAttribute("Link to Parent Court Type") _
    > _
    Public Overridable Property CourtTypeID() As Int32
        Get
            Return Me._CourtTypeID
        End Get
        Set(ByVal value As Int32)
            ' Integer key to the parent court type. No lookup or existence check happens here; any
            ' Int32, including 0, is stored.
            If Me._CourtTypeID <> value Then
                Me.ValueChanged("CourtTypeID", Me._CourtTypeID, value)
                Me._CourtTypeID = value
                If Not Me._bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiStringFixedLength, PrimaryKey:=False, Description:="Last Letter used (Optional)", _
              MaxLength:=1, DefaultValue:="('')", OBTS:=False, ColumnName:="LastLetter", NativeType:="char"), _
    DescriptionAttribute("Last Letter used (Optional)") _
    > _
    Public Overridable Property LastLetter() As String
        Get
            Return Me._LastLetter
        End Get
        Set(ByVal value As String)
            ' Any change is checked against a one-character limit. For example, "AB" throws, "A"
            ' is stored, and " " passes the check and is stored as an empty string after trimming.
            If Me._LastLetter <> value Then
                ' The check is done before trimming, so the single character may be a space, which
                ' then becomes an empty string.
                If value.Length > 1 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 1, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("LastLetter", Me._LastLetter, value)
                ' Trimming one character leaves either that character or, for whitespace, an empty
                ' string.
                Me._LastLetter = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent LastLetterChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this Case Type is hidden on the web or not (This will hide it from Everyone, all types of logged in users, ie for Adoptions,etc!)", _
              MaxLength:=1, DefaultValue:="((0))", OBTS:=False, ColumnName:="HideOnWeb", NativeType:="bit"), _
    DescriptionAttribute("Indicates if this Case Type is hidden on the web or not (This will hide it from Everyone, all types of logged in users, ie for Adoptions,etc!)") _
    > _
    Public Overridable Property HideOnWeb() As Boolean
        Get
            Return Me._HideOnWeb
        End Get
        Set(ByVal value As Boolean)
            ' Boolean setters follow the same order as the others but have no length check or
            ' trimming. Assigning the current value is ignored.
            If Me._HideOnWeb <> value Then
                Me.ValueChanged("HideOnWeb", Me._HideOnWeb, value)
                Me._HideOnWeb = value
                If Not Me._bSuppressDirty Then RaiseEvent HideOnWebChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the case type for the specified court type should manually assign the case number.  This flag will override the AutoAssignCaseNumber flag on the parent court type.", _
              MaxLength:=1, DefaultValue:="((0))", OBTS:=False, ColumnName:="ManualAssignCaseNumber", NativeType:="bit"), _
    DescriptionAttribute("Indicates if the case type for the specified court type should manually assign the case number.  This flag will override the AutoAssignCaseNumber flag on the parent court type.") _
    > _
    Public Overridable Property ManualAssignCaseNumber() As Boolean
        Get
            Return Me._ManualAssignCaseNumber
        End Get
        Set(ByVal value As Boolean)
            ' Stored as a plain flag. Nothing here consults the parent court type, even though the
            ' column description refers to it.
            If Me._ManualAssignCaseNumber <> value Then
                Me.ValueChanged("ManualAssignCaseNumber", Me._ManualAssignCaseNumber, value)
                Me._ManualAssignCaseNumber = value
                If Not Me._bSuppressDirty Then RaiseEvent ManualAssignCaseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The DBColumn default "((0))" is the database default text, while the field itself starts at
    ''' 0 through its initializer.
    ''' </summary>
    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="FUTURE USE:  Determines how the judge is assigned for this case type:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Auto Assign", _
              MaxLength:=2, DefaultValue:="((0))", OBTS:=False, ColumnName:="AssignJudgeMethod", NativeType:="smallint"), _
    DescriptionAttribute("FUTURE USE:  Determines how the judge is assigned for this case type:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Auto Assign") _
    > _
    Public Overridable Property AssignJudgeMethod() As Int16
        Get
            Return Me._AssignJudgeMethod
        End Get
        Set(ByVal value As Int16)
            ' Int16 comparison. Both a widening assignment from a literal and a direct Int16 land
            ' here, and only a different value triggers ValueChanged.
            If Me._AssignJudgeMethod <> value Then
                Me.ValueChanged("AssignJudgeMethod", Me._AssignJudgeMethod, value)
                Me._AssignJudgeMethod = value
                If Not Me._bSuppressDirty Then RaiseEvent AssignJudgeMethodChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Overrides DivisionID to be used for judge assigning.  If set, does not use  CourtType Divisions when assigning judge.", _
              MaxLength:=4, DefaultValue:="((0))", OBTS:=False, ColumnName:="OverrideDivisionID", NativeType:="int"), _
    DescriptionAttribute("Overrides DivisionID to be used for judge assigning.  If set, does not use  CourtType Divisions when assigning judge.") _
    > _
    Public Overridable Property OverrideDivisionID() As Int32
        Get
            Return Me._OverrideDivisionID
        End Get
        Set(ByVal value As Int32)
            ' 0 is the initial value and is stored like any other. This class itself applies no
            ' meaning to 0 as "not set".
            If Me._OverrideDivisionID <> value Then
                Me.ValueChanged("OverrideDivisionID", Me._OverrideDivisionID, value)
                Me._OverrideDivisionID = value
                If Not Me._bSuppressDirty Then RaiseEvent OverrideDivisionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SRS Category for this Case Type.", _
              MaxLength:=255, DefaultValue:="", OBTS:=False, ColumnName:="SRSCategory", NativeType:="varchar"), _
    DescriptionAttribute("SRS Category for this Case Type.") _
    > _
    Public Overridable Property SRSCategory() As String
        Get
            Return Me._SRSCategory
        End Get
        Set(ByVal value As String)
            If Me._SRSCategory <> value Then
                ' 255-character limit, checked before trimming, like the other report-category
                ' strings.
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("SRSCategory", Me._SRSCategory, value)
                Me._SRSCategory = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent SRSCategoryChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SRS Category for this Case Type for Re-Opens.", _
              MaxLength:=255, DefaultValue:="", OBTS:=False, ColumnName:="SRSCategoryReopen", NativeType:="varchar"), _
    DescriptionAttribute("SRS Category for this Case Type for Re-Opens.") _
    > _
    Public Overridable Property SRSCategoryReopen() As String
        Get
            Return Me._SRSCategoryReopen
        End Get
        Set(ByVal value As String)
            ' Separate from SRSCategory and validated independently, with the same 255-character
            ' limit.
            If Me._SRSCategoryReopen <> value Then
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("SRSCategoryReopen", Me._SRSCategoryReopen, value)
                Me._SRSCategoryReopen = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent SRSCategoryReopenChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Category to be used for CCOC Report grouping purposes.", _
              MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="CCOCCategory", NativeType:="varchar"), _
    DescriptionAttribute("Category to be used for CCOC Report grouping purposes.") _
    > _
    Public Overridable Property CCOCCategory() As String
        Get
            Return Me._CCOCCategory
        End Get
        Set(ByVal value As String)
            If Me._CCOCCategory <> value Then
                ' 50-character limit. For example, a 60-character category throws, and the stored
                ' value keeps its previous content.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CCOCCategory", Me._CCOCCategory, value)
                Me._CCOCCategory = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CCOCCategoryChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the case type is active.  Inactive case types will not be available during case creation.", _
              MaxLength:=1, DefaultValue:="((0))", OBTS:=False, ColumnName:="Active", NativeType:="bit"), _
    DescriptionAttribute("Indicates if the case type is active.  Inactive case types will not be available during case creation.") _
    > _
    Public Overridable Property Active() As Boolean
        Get
            Return Me._Active
        End Get
        Set(ByVal value As Boolean)
            ' Like the other flags, Active is stored and reported only. Nothing in this class
            ' filters on it.
            If Me._Active <> value Then
                Me.ValueChanged("Active", Me._Active, value)
                Me._Active = value
                If Not Me._bSuppressDirty Then RaiseEvent ActiveChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Some case types should be allowed to be disposed independent of the disposition of the parties on the case.  This field holds that information.", _
              MaxLength:=1, DefaultValue:="", OBTS:=False, ColumnName:="AllowDisposeCaseBeforeParties", NativeType:="bit"), _
    DescriptionAttribute("Some case types should be allowed to be disposed independent of the disposition of the parties on the case.  This field holds that information.") _
    > _
    Public Overridable Property AllowDisposeCaseBeforeParties() As Boolean
        Get
            Return Me._AllowDisposeCaseBeforeParties
        End Get
        Set(ByVal value As Boolean)
            If Me._AllowDisposeCaseBeforeParties <> value Then
                Me.ValueChanged("AllowDisposeCaseBeforeParties", Me._AllowDisposeCaseBeforeParties, value)
                Me._AllowDisposeCaseBeforeParties = value
                If Not Me._bSuppressDirty Then RaiseEvent AllowDisposeCaseBeforePartiesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Allow this Case Type to be e-Filed", _
              MaxLength:=1, DefaultValue:="((0))", OBTS:=False, ColumnName:="AllowEFile", NativeType:="bit"), _
    DescriptionAttribute("Allow this Case Type to be e-Filed") _
    > _
    Public Overridable Property AllowEFile() As Boolean
        Get
            Return Me._AllowEFile
        End Get
        Set(ByVal value As Boolean)
            ' AllowEFile and AllowEFileNew are independent fields; changing one never touches the
            ' other.
            If Me._AllowEFile <> value Then
                Me.ValueChanged("AllowEFile", Me._AllowEFile, value)
                Me._AllowEFile = value
                If Not Me._bSuppressDirty Then RaiseEvent AllowEFileChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Format to apply to case numbers when creating a new case.", _
              MaxLength:=255, DefaultValue:="", OBTS:=False, ColumnName:="CaseNumberFormat", NativeType:="varchar"), _
    DescriptionAttribute("Format to apply to case numbers when creating a new case.") _
    > _
    Public Overridable Property CaseNumberFormat() As String
        Get
            Return Me._CaseNumberFormat
        End Get
        Set(ByVal value As String)
            If Me._CaseNumberFormat <> value Then
                ' 255-character limit. The format text is stored trimmed but is not parsed or
                ' validated here.
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CaseNumberFormat", Me._CaseNumberFormat, value)
                Me._CaseNumberFormat = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CaseNumberFormatChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Format to apply to uniform case numbers when creating a new case.", _
              MaxLength:=255, DefaultValue:="", OBTS:=False, ColumnName:="UniformCaseNumberFormat", NativeType:="varchar"), _
    DescriptionAttribute("Format to apply to uniform case numbers when creating a new case.") _
    > _
    Public Overridable Property UniformCaseNumberFormat() As String
        Get
            Return Me._UniformCaseNumberFormat
        End Get
        Set(ByVal value As String)
            If Me._UniformCaseNumberFormat <> value Then
                ' Validated and stored exactly like CaseNumberFormat, but held in its own field
                ' and raising its own event.
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("UniformCaseNumberFormat", Me._UniformCaseNumberFormat, value)
                Me._UniformCaseNumberFormat = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent UniformCaseNumberFormatChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Judge group to use when assigning judges of this case type.", _
              MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="AutoAssignJudgeGroup", NativeType:="varchar"), _
    DescriptionAttribute("Judge group to use when assigning judges of this case type.") _
    > _
    Public Overridable Property AutoAssignJudgeGroup() As String
        Get
            Return Me._AutoAssignJudgeGroup
        End Get
        Set(ByVal value As String)
            If Me._AutoAssignJudgeGroup <> value Then
                ' 50-character limit on the group name. The value is not checked against any list
                ' of judge groups here.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("AutoAssignJudgeGroup", Me._AutoAssignJudgeGroup, value)
                Me._AutoAssignJudgeGroup = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent AutoAssignJudgeGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CCIS ICD 2.0 - Table 110-02:  SRS Category code to be used in CCIS ICD 2.0 Exports.  See CCIS ICD 2.0 Appendix D for valid SRS Category Codes.", _
              MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="CCISCode", NativeType:="varchar"), _
    DescriptionAttribute("CCIS ICD 2.0 - Table 110-02:  SRS Category code to be used in CCIS ICD 2.0 Exports.  See CCIS ICD 2.0 Appendix D for valid SRS Category Codes.") _
    > _
    Public Overridable Property CCISCode() As String
        Get
            Return Me._CCISCode
        End Get
        Set(ByVal value As String)
            If Me._CCISCode <> value Then
                ' 50-character limit. The code is stored as free text; no lookup against any code
                ' list happens in this class.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CCISCode", Me._CCISCode, value)
                Me._CCISCode = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CCISCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CCIS ICD 2.0 - Table 110-02:  SRS Special Report Category to be used in CCIS ICD 2.0 Exports.  See CCIS ICD 2.0 Appendix D for valid Special Report Categories.", _
              MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="CCISSpecialReportCategory", NativeType:="varchar"), _
    DescriptionAttribute("CCIS ICD 2.0 - Table 110-02:  SRS Special Report Category to be used in CCIS ICD 2.0 Exports.  See CCIS ICD 2.0 Appendix D for valid Special Report Categories.") _
    > _
    Public Overridable Property CCISSpecialReportCategory() As String
        Get
            Return Me._CCISSpecialReportCategory
        End Get
        Set(ByVal value As String)
            If Me._CCISSpecialReportCategory <> value Then
                ' 50-character limit, checked before trimming, then stored trimmed.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CCISSpecialReportCategory", Me._CCISSpecialReportCategory, value)
                Me._CCISSpecialReportCategory = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CCISSpecialReportCategoryChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", _
              MaxLength:=4, DefaultValue:="((0))", OBTS:=False, ColumnName:="CreateByUserID", NativeType:="int"), _
    DescriptionAttribute("Party ID that created this record.") _
    > _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal value As Int32)
            ' Audit field, but its setter works like any other: changing it goes through
            ' ValueChanged and raises CreateByUserIDChanged.
            If Me._CreateByUserID <> value Then
                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, value)
                Me._CreateByUserID = value
                If Not Me._bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", _
              MaxLength:=8, DefaultValue:="(getdate())", OBTS:=False, ColumnName:="CreateDate", NativeType:="datetime"), _
    DescriptionAttribute("The date/time this record was created.") _
    > _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime inequality compares ticks only. Two values with the same ticks but a
            ' different DateTimeKind count as equal, so no change is recorded.
            If Me._CreateDate <> value Then
                Me.ValueChanged("CreateDate", Me._CreateDate, value)
                Me._CreateDate = value
                If Not Me._bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", _
              MaxLength:=4, DefaultValue:="((0))", OBTS:=False, ColumnName:="ModifyByUserID", NativeType:="int"), _
    DescriptionAttribute("Party ID that last modified this record.") _
    > _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            If Me._ModifyByUserID <> value Then
                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, value)
                Me._ModifyByUserID = value
                If Not Me._bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", _
              MaxLength:=8, DefaultValue:="(getdate())", OBTS:=False, ColumnName:="ModifyDate", NativeType:="datetime"), _
    DescriptionAttribute("The last date/time this record was modified.") _
    > _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal value As DateTime)
            ' Nothing in this class sets ModifyDate automatically when other fields change; it
            ' moves only when it is assigned.
            If Me._ModifyDate <> value Then
                Me.ValueChanged("ModifyDate", Me._ModifyDate, value)
                Me._ModifyDate = value
                If Not Me._bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true, case docket images are shown on the web.", _
              MaxLength:=1, DefaultValue:="", OBTS:=False, ColumnName:="AlwaysShowImages", NativeType:="bit"), _
    DescriptionAttribute("If true, case docket images are shown on the web.") _
    > _
    Public Overridable Property AlwaysShowImages() As Boolean
        Get
            Return Me._AlwaysShowImages
        End Get
        Set(ByVal value As Boolean)
            ' Flag setters such as this one have no dependencies on other fields; each stands
            ' alone.
            If Me._AlwaysShowImages <> value Then
                Me.ValueChanged("AlwaysShowImages", Me._AlwaysShowImages, value)
                Me._AlwaysShowImages = value
                If Not Me._bSuppressDirty Then RaiseEvent AlwaysShowImagesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Specifies whether the AssignJudgeMethod will be used on reopen.  If false then the manual judge assignment will be used.", _
              MaxLength:=1, DefaultValue:="", OBTS:=False, ColumnName:="AutoAssignJudgeOnReopen", NativeType:="bit"), _
    DescriptionAttribute("Specifies whether the AssignJudgeMethod will be used on reopen.  If false then the manual judge assignment will be used.") _
    > _
    Public Overridable Property AutoAssignJudgeOnReopen() As Boolean
        Get
            Return Me._AutoAssignJudgeOnReopen
        End Get
        Set(ByVal value As Boolean)
            ' Stored independently of AssignJudgeMethod. This class does not cross-check the two
            ' fields.
            If Me._AutoAssignJudgeOnReopen <> value Then
                Me.ValueChanged("AutoAssignJudgeOnReopen", Me._AutoAssignJudgeOnReopen, value)
                Me._AutoAssignJudgeOnReopen = value
                If Not Me._bSuppressDirty Then RaiseEvent AutoAssignJudgeOnReopenChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CountyBranchID to be used for cases with this CaseType in frmNewCase", _
              MaxLength:=4, DefaultValue:="", OBTS:=False, ColumnName:="CountyBranchID", NativeType:="int"), _
    DescriptionAttribute("CountyBranchID to be used for cases with this CaseType in frmNewCase") _
    > _
    Public Overridable Property CountyBranchID() As Int32
        Get
            Return Me._CountyBranchID
        End Get
        Set(ByVal value As Int32)
            ' Starts at 0, and 0 is stored and compared like any other Int32.
            If Me._CountyBranchID <> value Then
                Me.ValueChanged("CountyBranchID", Me._CountyBranchID, value)
                Me._CountyBranchID = value
                If Not Me._bSuppressDirty Then RaiseEvent CountyBranchIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not View On Request is required.", _
              MaxLength:=1, DefaultValue:="", OBTS:=False, ColumnName:="VORRequired", NativeType:="bit"), _
    DescriptionAttribute("Flag to indicate whether or not View On Request is required.") _
    > _
    Public Overridable Property VORRequired() As Boolean
        Get
            Return Me._VORRequired
        End Get
        Set(ByVal value As Boolean)
            ' Plain flag setter: ignored if unchanged, otherwise reported, stored and announced.
            If Me._VORRequired <> value Then
                Me.ValueChanged("VORRequired", Me._VORRequired, value)
                Me._VORRequired = value
                If Not Me._bSuppressDirty Then RaiseEvent VORRequiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Don't send Case Type to redaction", _
              MaxLength:=1, DefaultValue:="", OBTS:=False, ColumnName:="DontSendToRedaction", NativeType:="bit"), _
    DescriptionAttribute("Don't send Case Type to redaction") _
    > _
    Public Overridable Property DontSendToRedaction() As Boolean
        Get
            Return Me._DontSendToRedaction
        End Get
        Set(ByVal value As Boolean)
            ' Independent of OCROnly here. Setting both flags at once is accepted.
            If Me._DontSendToRedaction <> value Then
                Me.ValueChanged("DontSendToRedaction", Me._DontSendToRedaction, value)
                Me._DontSendToRedaction = value
                If Not Me._bSuppressDirty Then RaiseEvent DontSendToRedactionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Format to apply to case style. i.e. Plaintiff vs. Defendant", _
              MaxLength:=1500, DefaultValue:="", OBTS:=False, ColumnName:="CaseStyleFormat", NativeType:="varchar"), _
    DescriptionAttribute("Format to apply to case style. i.e. Plaintiff vs. Defendant") _
    > _
    Public Overridable Property CaseStyleFormat() As String
        Get
            Return Me._CaseStyleFormat
        End Get
        Set(ByVal value As String)
            If Me._CaseStyleFormat <> value Then
                ' The largest limit in this class is 1500 characters. For example, a
                ' 1501-character template throws, while exactly 1500 characters is accepted before
                ' trimming.
                If value.Length > 1500 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 1500, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CaseStyleFormat", Me._CaseStyleFormat, value)
                Me._CaseStyleFormat = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CaseStyleFormatChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Utilized by CCIS 3.0 for controlling access to cases.", _
              MaxLength:=4, DefaultValue:="((0))", OBTS:=False, ColumnName:="CCISCaseMatrixType", NativeType:="int"), _
    DescriptionAttribute("Utilized by CCIS 3.0 for controlling access to cases.") _
    > _
    Public Overridable Property CCISCaseMatrixType() As Integer
        Get
            Return Me._CCISCaseMatrixType
        End Get
        Set(ByVal value As Integer)
            ' Declared as Integer, which is the same type as Int32, so it compares and stores
            ' exactly like the other integer fields.
            If Me._CCISCaseMatrixType <> value Then
                Me.ValueChanged("CCISCaseMatrixType", Me._CCISCaseMatrixType, value)
                Me._CCISCaseMatrixType = value
                If Not Me._bSuppressDirty Then RaiseEvent CCISCaseMatrixTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Allow this case type to send to OCR without sending to redaction.", _
              MaxLength:=1, DefaultValue:="", OBTS:=False, ColumnName:="OCROnly", NativeType:="bit"), _
    DescriptionAttribute("Allow this case type to send to OCR without sending to redaction.") _
    > _
    Public Overridable Property OCROnly() As Boolean
        Get
            Return Me._OCROnly
        End Get
        Set(ByVal value As Boolean)
            If Me._OCROnly <> value Then
                Me.ValueChanged("OCROnly", Me._OCROnly, value)
                Me._OCROnly = value
                If Not Me._bSuppressDirty Then RaiseEvent OCROnlyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Marked Obsolete with a message, so any use of this property elsewhere is flagged with that
    ''' message as a warning. The property still reads and writes normally.
    ''' </summary>
    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", _
              MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="FLACCategory", NativeType:="varchar"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property FLACCategory() As String
        Get
            Return Me._FLACCategory
        End Get
        Set(ByVal value As String)
            If Me._FLACCategory <> value Then
                ' 50-character limit, checked before trimming, as for the other category strings.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("FLACCategory", Me._FLACCategory, value)
                Me._FLACCategory = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent FLACCategoryChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Used for CCOC reporting", _
              MaxLength:=50, DefaultValue:="", OBTS:=False, ColumnName:="CCOCSubType", NativeType:="varchar"), _
    DescriptionAttribute("Used for CCOC reporting") _
    > _
    Public Overridable Property CCOCSubType() As String
        Get
            Return Me._CCOCSubType
        End Get
        Set(ByVal value As String)
            If Me._CCOCSubType <> value Then
                ' 50-character limit; stored trimmed and announced through CCOCSubTypeChanged.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CCOCSubType", Me._CCOCSubType, value)
                Me._CCOCSubType = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CCOCSubTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this case type can be filed as an online application.", _
              MaxLength:=1, DefaultValue:="", OBTS:=False, ColumnName:="AllowEFileNew", NativeType:="bit"), _
    DescriptionAttribute("Indicates if this case type can be filed as an online application.") _
    > _
    Public Overridable Property AllowEFileNew() As Boolean
        Get
            Return Me._AllowEFileNew
        End Get
        Set(ByVal value As Boolean)
            ' Flag setter with the same unchanged-value short-circuit as the other booleans.
            If Me._AllowEFileNew <> value Then
                Me.ValueChanged("AllowEFileNew", Me._AllowEFileNew, value)
                Me._AllowEFileNew = value
                If Not Me._bSuppressDirty Then RaiseEvent AllowEFileNewChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <CategoryAttribute("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblSequenceNumber to which this record is related.", _
              MaxLength:=4, DefaultValue:="", OBTS:=False, ColumnName:="SequenceNumberID", NativeType:="int"), _
    DescriptionAttribute("ID from tblSequenceNumber to which this record is related.") _
    > _
    Public Overridable Property SequenceNumberID() As Int32
        Get
            Return Me._SequenceNumberID
        End Get
        Set(ByVal value As Int32)
            ' Last column setter. The integer is stored without any lookup of the related
            ' sequence-number row.
            If Me._SequenceNumberID <> value Then
                Me.ValueChanged("SequenceNumberID", Me._SequenceNumberID, value)
                Me._SequenceNumberID = value
                If Not Me._bSuppressDirty Then RaiseEvent SequenceNumberIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region 'Database Fields

#Region "Foreign Key Table Collections"

    ''' <summary>
    ''' Cache for AutoDispositions; Nothing means not yet loaded. The CaseTypeID setter and Dispose
    ''' reset it.
    ''' </summary>
    Protected _FKT_AutoDispositions As cAutoDispositions = Nothing

    <ForeignKeyTable("tblAutoDisposition", "CaseTypeID", "tblCaseType", "CaseTypeID", CascadeSave:=True), _
    CategoryAttribute("ForeignKeyChildProperty"), _
    DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on values of CaseTypeID ") > _
    Public Overridable ReadOnly Property AutoDispositions() As cAutoDispositions
        Get
            ' Loads only on the first read after creation, after a key change through CaseTypeID,
            ' or after a failed load. Every later read returns the cached object until one of
            ' those resets happens.
            If _FKT_AutoDispositions Is Nothing Then
                ' Create new (empty) collection.
                _FKT_AutoDispositions = New cAutoDispositions(Me._DB_, _GlobalClass)
                ' An ID of 0 or below, such as on a new unsaved row, yields an empty collection
                ' with no query. That empty collection is cached. If the key later becomes 7
                ' through the CaseTypeID setter, the cache is cleared and the next read queries
                ' with 7. If it changes through ID instead, the empty cache remains.
                If Me.ID > 0 Then
                    ' NOTE:  this should be persisted in the ..Load method so if the DB Field Names change,
                    ' the developer doesn't forget to update them here as well.  However, we are doing it this
                    ' way for demonstration purposes.
                    Dim strSQL As String = "SELECT " & _FKT_AutoDispositions.GetCSVListofDBFields & " FROM " & _
                        _FKT_AutoDispositions.GetTableName & " WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"
                    ' Only the key goes in as a parameter. The column list and table name come
                    ' from the collection object itself, and WITH (NOLOCK) is a SQL Server hint
                    ' that reads without shared locks and can return uncommitted rows.
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    ' Passes Me.CaseTypeID, which reads the same field that the ID > 0 check above
                    ' used.
                    cmd.Parameters.Add(_DB.Param("@CaseTypeID", Me.CaseTypeID))
                    Try
                        ' The collection fills itself from the command. The rows it receives are
                        ' exactly those whose CaseTypeID equals this row's key.
                        _FKT_AutoDispositions.Load(cmd)
                    Catch
                        ' A failed load clears the cache so the next read retries the query rather
                        ' than returning a partly filled collection. The bare Throw then rethrows
                        ' the original exception unchanged.
                        _FKT_AutoDispositions = Nothing
                        Throw
                    Finally
                        ' Runs on success and on failure, so the command object is released in
                        ' both cases.
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are set after loading, and they are set for the empty, unqueried
                ' collection as well.
                _FKT_AutoDispositions.ParentItem = Me
                _FKT_AutoDispositions.ParentCaseType = Me
                ' Called on every freshly built collection, loaded or empty, and before it is
                ' cached for return.
                Me.InitChildClass(_FKT_AutoDispositions)
            End If
            ' Repeated reads return the same instance, so changes made to it persist for this
            ' object's lifetime.
            Return _FKT_AutoDispositions
        End Get
    End Property

    ''' <summary>
    ''' Cache for CasePartyTypes; Nothing means not loaded yet. The CaseTypeID setter and
    ''' Dispose reset it.
    ''' </summary>
    Protected _FKT_CasePartyTypes As cCasePartyTypes = Nothing

    <ForeignKeyTable("tblCasePartyType", "CaseTypeID", "tblCaseType", "CaseTypeID", CascadeSave:=True), _
    CategoryAttribute("ForeignKeyChildProperty"), _
    DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on values of CaseTypeID ") > _
    Public Overridable ReadOnly Property CasePartyTypes() As cCasePartyTypes
        Get
            ' Same lazy pattern as AutoDispositions. The collection is built once and reused until
            ' it is reset.
            If _FKT_CasePartyTypes Is Nothing Then
                ' Create new (empty) collection.
                _FKT_CasePartyTypes = New cCasePartyTypes(Me._DB_, _GlobalClass)
                ' Skips the query for keys of 0 or less, leaving an empty collection that is still
                ' cached and linked.
                If Me.ID > 0 Then
                    ' NOTE:  this should be persisted in the ..Load method so if the DB Field Names change,
                    ' the developer doesn't forget to update them here as well.  However, we are doing it this
                    ' way for demonstration purposes.
                    Dim strSQL As String = "SELECT " & _FKT_CasePartyTypes.GetCSVListofDBFields & " FROM " & _
                        _FKT_CasePartyTypes.GetTableName & " WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"
                    ' Built with this object's command factory. The key is passed on the next line
                    ' as @CaseTypeID, not concatenated into the SQL text.
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    cmd.Parameters.Add(_DB.Param("@CaseTypeID", Me.CaseTypeID))
                    Try
                        ' On success the collection holds all party-type rows for this key.
                        _FKT_CasePartyTypes.Load(cmd)
                    Catch
                        ' Cleared on failure so a later read tries the load again; the exception
                        ' still propagates to the caller.
                        _FKT_CasePartyTypes = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Both parent references point at this object, whether or not a query ran.
                _FKT_CasePartyTypes.ParentItem = Me
                _FKT_CasePartyTypes.ParentCaseType = Me
                Me.InitChildClass(_FKT_CasePartyTypes)
            End If
            ' Returns the cached collection. A failed load never reaches this line because the
            ' exception propagates first.
            Return _FKT_CasePartyTypes
        End Get
    End Property

    ''' <summary>
    ''' Cache for CaseTypeFees; Nothing means not loaded yet. The CaseTypeID setter and
    ''' Dispose reset it.
    ''' </summary>
    Protected _FKT_CaseTypeFees As cCaseTypeFees = Nothing

    <ForeignKeyTable("tblCaseTypeFee", "CaseTypeID", "tblCaseType", "CaseTypeID", CascadeSave:=True), _
    CategoryAttribute("ForeignKeyChildProperty"), _
    DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on values of CaseTypeID ") > _
    Public Overridable ReadOnly Property CaseTypeFees() As cCaseTypeFees
        Get
            ' First read builds and caches the fee collection; later reads reuse it.
            If _FKT_CaseTypeFees Is Nothing Then
                ' Create new (empty) collection.
                _FKT_CaseTypeFees = New cCaseTypeFees(Me._DB_, _GlobalClass)
                ' A new row with ID 0 gets an empty fee collection and no database round trip.
                If Me.ID > 0 Then
                    ' NOTE:  this should be persisted in the ..Load method so if the DB Field Names change,
                    ' the developer doesn't forget to update them here as well.  However, we are doing it this
                    ' way for demonstration purposes.
                    Dim strSQL As String = "SELECT " & _FKT_CaseTypeFees.GetCSVListofDBFields & " FROM " & _
                        _FKT_CaseTypeFees.GetTableName & " WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    cmd.Parameters.Add(_DB.Param("@CaseTypeID", Me.CaseTypeID))
                    Try
                        ' Runs the parameterized query. Any database error is caught below only to
                        ' clear the cache before rethrowing.
                        _FKT_CaseTypeFees.Load(cmd)
                    Catch
                        ' Resetting the cache here means a retry after a transient failure runs
                        ' the query again.
                        _FKT_CaseTypeFees = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Links are set before InitChildClass, so that call sees a collection that already
                ' points back to this row.
                _FKT_CaseTypeFees.ParentItem = Me
                _FKT_CaseTypeFees.ParentCaseType = Me
                Me.InitChildClass(_FKT_CaseTypeFees)
            End If
            Return _FKT_CaseTypeFees
        End Get
    End Property

    ''' <summary>
    ''' Cache for CourtTypeDivisions; Nothing means not loaded yet. The CaseTypeID setter and
    ''' Dispose reset it.
    ''' </summary>
    Protected _FKT_CourtTypeDivisions As cCourtTypeDivisions = Nothing

    <ForeignKeyTable("tblCourtTypeDivision", "CaseTypeID", "tblCaseType", "CaseTypeID", CascadeSave:=True), _
    CategoryAttribute("ForeignKeyChildProperty"), _
    DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on values of CaseTypeID ") > _
    Public Overridable ReadOnly Property CourtTypeDivisions() As cCourtTypeDivisions
        Get
            ' Same lazy-load rule as the other three child properties, with its own independent
            ' cache.
            If _FKT_CourtTypeDivisions Is Nothing Then
                ' Create new (empty) collection.
                _FKT_CourtTypeDivisions = New cCourtTypeDivisions(Me._DB_, _GlobalClass)
                ' Queries only for a positive key; otherwise the collection stays empty but is
                ' still returned.
                If Me.ID > 0 Then
                    ' NOTE:  this should be persisted in the ..Load method so if the DB Field Names change,
                    ' the developer doesn't forget to update them here as well.  However, we are doing it this
                    ' way for demonstration purposes.
                    Dim strSQL As String = "SELECT " & _FKT_CourtTypeDivisions.GetCSVListofDBFields & " FROM " & _
                        _FKT_CourtTypeDivisions.GetTableName & " WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    cmd.Parameters.Add(_DB.Param("@CaseTypeID", Me.CaseTypeID))
                    Try
                        ' Fills the divisions whose CaseTypeID column equals this row's key.
                        _FKT_CourtTypeDivisions.Load(cmd)
                    Catch
                        ' Cleared on failure so no half-loaded division list is cached; the
                        ' original exception is rethrown.
                        _FKT_CourtTypeDivisions = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are assigned after the load, so rows loaded above end up in a
                ' collection that refers back here.
                _FKT_CourtTypeDivisions.ParentItem = Me
                _FKT_CourtTypeDivisions.ParentCaseType = Me
                Me.InitChildClass(_FKT_CourtTypeDivisions)
            End If
            ' Returns the same instance on every read until CaseTypeID changes through its setter
            ' or Dispose runs.
            Return _FKT_CourtTypeDivisions
        End Get
    End Property

#End Region 'Foreign Key Table Collections

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Runs base cleanup first, then releases the references this class holds.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Called before the fields below are cleared, so base cleanup still sees the cached
        ' collections and the global object.
        MyBase.Dispose(disposing)
        ' Setting the caches to Nothing only drops the references; the child collections
        ' themselves are not disposed here. If a child property is read after this, a new
        ' collection is built and loaded.
        Me._FKT_AutoDispositions = Nothing
        Me._FKT_CasePartyTypes = Nothing
        Me._FKT_CaseTypeFees = Nothing
        Me._FKT_CourtTypeDivisions = Nothing
        ' After this, GlobalClass returns GlobalsShared, because its fallback applies once the
        ' field is Nothing.
        Me._GlobalClass = Nothing
    End Sub

#End Region

End Class 'cBaseCaseType
