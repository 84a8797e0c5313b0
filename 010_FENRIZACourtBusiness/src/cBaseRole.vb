' Holds one row of the role table as an in-memory object. Each column lives in a protected field
' behind an overridable property, whose setter ignores assignments of an equal value. Otherwise
' the setter checks string length, reports the old and new values to the inherited ValueChanged,
' and stores the value, trimming strings. It then raises that field's change event unless
' _bSuppressDirty is set. The constructors keep a database or global object only when it differs
' from the shared instance and then call Init; GlobalClass falls back to the shared global when
' none was kept.
Imports System
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports ElvaRo

'''*****************************************************************************
''' <summary>
''' cBaseRole Class.  Inherits from FENRIZABaseClassItem
''' </summary>
''' <remarks>This class is generated to add to standard functions of other applicaitons.</remarks>
'''*****************************************************************************
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblRole", _
                                      "Stores information for the security roles defined for the " &
            "application.", _
                                      FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Admin, _
                                      FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
                                      HasGlobalPointer:=True, IsSettingsClass:=False, _
                                      SingleClassName:="cRole", CollectionClassName:="cRoles", ExcludeAudit:=False, ExcludeModify:=False, _
                                      IsAdminClass:=True)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Stores information for the security roles defined for the application. - Individual Row Class for the tblRole Table")> _
Public MustInherit Class cBaseRole
  Inherits FENRIZABaseClassItem

#Region "Class Rules"

#End Region 'Class Rules

#Region "Constructors and Destructors"

  '''**************************************************************************
  ''' <summary>
  ''' Initializes a new instance of the cBaseRole class.
  ''' </summary>
  ''' <param name="pDB">Database Class</param>
  ''' <param name="pGlobal">Global Class</param>
  ''' <remarks>This constructor requires the database and the global class</remarks>
  '''**************************************************************************
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' The base constructor gets pDB first; the two checks below then decide which references this
    ' class keeps for itself.
    MyBase.New(pDB)
    ' The global is kept only when it is a separate instance. Passing Nothing or GlobalsShared
    ' itself leaves _GlobalClass as Nothing, so GlobalClass later returns GlobalsShared.
    If (Not pGlobal Is Nothing) AndAlso Not (pGlobal Is GlobalsShared) Then
      _GlobalClass = pGlobal
    End If
    ' The database reference follows the same rule: it is stored in the inherited _DB_ only when
    ' it is neither Nothing nor DataBaseShared.
    If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then

      _DB_ = pDB
    End If
    ' Init runs after the references are stored, and the Init shown here does not touch
    ' _GlobalClass, so the kept global survives the reset.
    Init()
  End Sub

  '''**************************************************************************
  ''' <summary>
  ''' Initializes a new instance of the cBaseRole class.
  ''' </summary>
  ''' <remarks></remarks>
  '''**************************************************************************
  Public Sub New()
    ' No database or global is stored here, so GlobalClass resolves to GlobalsShared for objects
    ' built this way.
    Init()
  End Sub

  ''' <summary>
  ''' The base disposal runs first, and then the global reference is dropped. After disposal
  ''' GlobalClass falls back to GlobalsShared rather than returning Nothing.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#End Region 'Constructors and Destructors

#Region "Methods"

  '''**************************************************************************
  ''' <summary>
  ''' Default Init function
  ''' </summary>
  ''' <remarks>
  ''' Sets all private variables to the class constructor.  This is used to 
  ''' reset the object to a new object without creating a new object.
  ''' </remarks>
  '''**************************************************************************
  Public Overrides Sub Init()
    ' The base reset runs first, and then _HasChildTable is set to False, matching the empty
    ' Foreign Tables region. This Init does not restore the role column fields, so values such as
    ' RoleName or CourtID keep whatever they held before the reset.
    MyBase.Init()
    _HasChildTable = False
  End Sub

#End Region 'Methods

#Region "Properties"

  ''' <summary>
  ''' Nothing means "use the shared global"; it only holds a value when a constructor received a
  ''' non-shared global.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Resolves per call: for example, an item built with New() returns GlobalsShared, and one built
  ''' with a distinct cGlobal returns that instance until Dispose clears it.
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

  ''' <summary>
  ''' Hidden from data binding and property browsers. It returns the inherited ParentCollection
  ''' under the cRoles type, so callers get the owning collection without casting.
  ''' </summary>
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentRoles() As cRoles
    Get
      Return ParentCollection
    End Get
  End Property

  ''' <summary>
  ''' Reads and writes _RoleID directly, bypassing the RoleID setter. Setting ID = 5 makes RoleID
  ''' read 5, but ValueChanged is not called and RoleIDChanged is not raised.
  ''' </summary>
  Public Overrides Property ID() As Int32
    Get
      Return _RoleID
    End Get
    Set(ByVal Value As Int32)
      _RoleID = Value
    End Set
  End Property

#End Region 'Properties

#Region "Foreign Tables"


#End Region 'Foreign Tables

#Region "Fields"

  ''' <summary>
  ''' Starts at 0 until the key is assigned through RoleID or ID.
  ''' </summary>
  Protected _RoleID As Int32 = 0
  '''*****************************************************************************
  ''' <summary>Primary key/identity field for tblRole.</summary>
  ''' <remarks>
  ''' Primary key/identity field for tblRole.
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, _
    Description:="Primary key/identity field for tblRole.", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="RoleID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Primary key/identity field for tblRole.")> _
  Public Overridable Property RoleID() As Int32
    Get
      Return _RoleID
    End Get
    Set(ByVal Value As Int32)
      ' An equal value ends the setter here, so repeated assignments of the same key produce no
      ' change report and no event.
      If _RoleID <> Value Then
        ' ValueChanged receives the old value before the field is overwritten; moving this call
        ' below the assignment would pass the new value twice.
        ValueChanged("RoleID", _RoleID, Value)
        _RoleID = Value
        ' Suppression only silences the event. The field is still updated and ValueChanged is
        ' still called while _bSuppressDirty is True.
        If Not _bSuppressDirty Then RaiseEvent RoleIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Each field event is raised after its field already holds the new value, so handlers reading
  ''' the property see the updated value.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""RoleID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RoleIDChanged As System.EventHandler

  ''' <summary>
  ''' In memory a new object starts as False, while the column default declared in the attribute is
  ''' ((1)). A row loaded from the database or set explicitly determines the real value.
  ''' </summary>
  Protected _Active As Boolean = False
  '''*****************************************************************************
  ''' <summary>Indicates if a role is active or not.  If it is deactivated, no one from this role can log in.</summary>
  ''' <remarks>
  ''' Indicates if a role is active or not.  If it is deactivated, no one from this role can log in.
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
    Description:="Indicates if a role is active or not.  If it is deactivated, no one from this ro" &
      "le can log in.", MaxLength:=1, _
    DefaultValue:="((1))", NativeType:="bit", OBTS:=False, _
    ColumnName:="Active")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Indicates if a role is active or not.  If it is deactivated, no one from thi" &
      "s role can log in.")> _
  Public Overridable Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal Value As Boolean)
      ' Same pattern as RoleID: only a real change from True to False or back reaches ValueChanged
      ' and the event.
      If _Active <> Value Then
        ValueChanged("Active", _Active, Value)
        _Active = Value
        If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event ActiveChanged As System.EventHandler

  ''' <summary>
  ''' Starts as an empty string, so the first comparison in the setter has a non-Nothing value to
  ''' compare against.
  ''' </summary>
  Protected _RoleName As String = String.Empty
  '''*****************************************************************************
  ''' <summary>Display name for the role.</summary>
  ''' <remarks>
  ''' Display name for the role.
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="Display name for the role.", MaxLength:=50, _
    DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="RoleName")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Display name for the role.")> _
  Public Overridable Property RoleName() As String
    Get
      Return _RoleName
    End Get
    Set(ByVal Value As String)
      ' The comparison uses the untrimmed value. Assigning "Admin " when "Admin" is stored passes
      ' this check, reports "Admin " to ValueChanged, stores "Admin" and still raises
      ' RoleNameChanged. Value must not be Nothing when it differs from the current value, because
      ' its Length is read next.
      If _RoleName <> Value Then
        ' The 50-character limit, matching the attribute's MaxLength, is checked before trimming.
        ' A 52-character value with two trailing spaces throws even though the trimmed text would
        ' fit. The exception is raised before ValueChanged, so a rejected value leaves the field
        ' and change state untouched.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
        ValueChanged("RoleName", _RoleName, Value)
        ' Only the trimmed text is kept, so leading and trailing spaces never reach the field.
        _RoleName = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent RoleNameChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""RoleName"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RoleNameChanged As System.EventHandler

  ''' <summary>
  ''' Empty-string default, handled the same way as _RoleName.
  ''' </summary>
  Protected _RoleDescription As String = String.Empty
  '''*****************************************************************************
  ''' <summary>Description of the role.</summary>
  ''' <remarks>
  ''' Description of the role.
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="Description of the role.", MaxLength:=255, _
    DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="RoleDescription")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Description of the role.")> _
  Public Overridable Property RoleDescription() As String
    Get
      Return _RoleDescription
    End Get
    Set(ByVal Value As String)
      ' As with RoleName, inequality is judged on the untrimmed text, so whitespace-only
      ' differences still count as a change.
      If _RoleDescription <> Value Then
        ' The limit here is 255, matching MaxLength in the column attribute; as with RoleName, it
        ' applies to the untrimmed value.
        If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
        ValueChanged("RoleDescription", _RoleDescription, Value)
        _RoleDescription = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent RoleDescriptionChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""RoleDescription"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RoleDescriptionChanged As System.EventHandler

  ''' <summary>
  ''' The in-memory default of 0 matches the column default ((0)) declared in the attribute.
  ''' </summary>
  Protected _CreateByUserID As Int32 = 0
  '''*****************************************************************************
  ''' <summary>Party ID that created this record.</summary>
  ''' <remarks>
  ''' Party ID that created this record.
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="Party ID that created this record.", MaxLength:=4, _
    DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="CreateByUserID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      ' Only a different ID is reported; assigning the same user ID again is ignored.
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As System.EventHandler

  ''' <summary>
  ''' DateTime.MinValue stands for "not set" in memory. The attribute declares getdate() as the
  ''' column default, which the setter does not apply itself.
  ''' </summary>
  Protected _CreateDate As DateTime = System.DateTime.MinValue
  '''*****************************************************************************
  ''' <summary>Date and Time of Record Creation</summary>
  ''' <remarks>
  ''' Date and Time of Record Creation
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
    Description:="Date and Time of Record Creation", MaxLength:=8, _
    DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
    ColumnName:="CreateDate")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Date and Time of Record Creation")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime inequality compares full tick values, so two times differing by less than a
      ' second still count as a change.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateDateChanged As System.EventHandler

  ''' <summary>
  ''' Defaults to 0, matching the column default ((0)).
  ''' </summary>
  Protected _ModifyByUserID As Int32 = 0
  '''*****************************************************************************
  ''' <summary>Party ID that last modified this record.</summary>
  ''' <remarks>
  ''' Party ID that last modified this record.
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="Party ID that last modified this record.", MaxLength:=4, _
    DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="ModifyByUserID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      ' Same equality guard as CreateByUserID: only a different ID reaches ValueChanged and the
      ' event.
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As System.EventHandler

  ''' <summary>
  ''' Uses the same MinValue in-memory default as _CreateDate; the getdate() default appears only in
  ''' the attribute.
  ''' </summary>
  Protected _ModifyDate As DateTime = System.DateTime.MinValue
  '''*****************************************************************************
  ''' <summary>The last date/time this record was modified</summary>
  ''' <remarks>
  ''' The last date/time this record was modified
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
    Description:="The last date/time this record was modified", MaxLength:=8, _
    DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
    ColumnName:="ModifyDate")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("The last date/time this record was modified")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      ' A new timestamp is reported only when it differs from the stored value, so repeated
      ' assignment of the same time raises no ModifyDateChanged event.
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyDateChanged As System.EventHandler

  ''' <summary>
  ''' Plain integer defaulting to 0. The property carries an Obsolete attribute and declares neither
  ''' a description nor a column default.
  ''' </summary>
  Protected _WebTimeout As Int32 = 0
  '''*****************************************************************************
  ''' <summary>NO FIELD DESCRIPTION IN DATABASE</summary>
  ''' <remarks>NO FIELD DESCRIPTION IN DATABASE</remarks>
  '''*****************************************************************************
  <Obsolete("This Field has no Description in the Database, please add a Description for the" & _
     " field in the schema and regenerate this class")> _
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="WebTimeout")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
  Public Overridable Property WebTimeout() As Int32
    Get
      Return _WebTimeout
    End Get
    Set(ByVal Value As Int32)
      ' Besides the Obsolete marking, the setter follows the same change-report and event pattern
      ' as the other integer fields.
      If _WebTimeout <> Value Then
        ValueChanged("WebTimeout", _WebTimeout, Value)
        _WebTimeout = Value
        If Not _bSuppressDirty Then RaiseEvent WebTimeoutChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""WebTimeout"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event WebTimeoutChanged As System.EventHandler

  ''' <summary>
  ''' Holds a lookup code string. It starts empty and is handled like RoleName: a 50-character limit
  ''' on the untrimmed value, then stored trimmed.
  ''' </summary>
  Protected _RoleType As String = String.Empty
  '''*****************************************************************************
  ''' <summary>Code from tblLookup where LookupGroup = 'RoleType'</summary>
  ''' <remarks>
  ''' Code from tblLookup where LookupGroup = 'RoleType'
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="Code from tblLookup where LookupGroup = 'RoleType'", MaxLength:=50, _
    DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="RoleType")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Code from tblLookup where LookupGroup = 'RoleType'")> _
  Public Overridable Property RoleType() As String
    Get
      Return _RoleType
    End Get
    Set(ByVal Value As String)
      ' An untrimmed value that differs only by surrounding spaces still passes this guard, as
      ' with RoleName.
      If _RoleType <> Value Then
        ' The exception is thrown before ValueChanged runs, so an over-long code leaves both the
        ' field and the change state untouched.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
        ValueChanged("RoleType", _RoleType, Value)
        _RoleType = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent RoleTypeChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""RoleType"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RoleTypeChanged As System.EventHandler

  ''' <summary>
  ''' The first DBColumn argument is False here, as for RoleID, while the other columns pass True.
  ''' The in-memory value starts at 0.
  ''' </summary>
  Protected _CourtID As Int32 = 0
  '''*****************************************************************************
  ''' <summary>ID from tblCourt to which this record is related.</summary>
  ''' <remarks>
  ''' ID from tblCourt to which this record is related.
  ''' </remarks>
  '''*****************************************************************************
  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=False, _
    Description:="ID from tblCourt to which this record is related.", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", OBTS:=False, _
    ColumnName:="CourtID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("ID from tblCourt to which this record is related.")> _
  Public Overridable Property CourtID() As Int32
    Get
      Return _CourtID
    End Get
    Set(ByVal Value As Int32)
      ' A new court ID is reported through ValueChanged and CourtIDChanged only when it differs
      ' from the stored one.
      If _CourtID <> Value Then
        ValueChanged("CourtID", _CourtID, Value)
        _CourtID = Value
        If Not _bSuppressDirty Then RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  <System.ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CourtIDChanged As System.EventHandler


#End Region 'Fields

End Class 'cBaseRole
