' Holds one row of tblRight in memory and is the base for cRight: each column has a backing field,
' a property and a Changed event. Every setter follows the same steps. It compares the new value
' with the stored one and checks length for strings. It then passes the old and new values to
' ValueChanged while the field still holds the old one, and stores the value, trimmed for strings.
' Last, it raises the field's own event unless _bSuppressDirty is set. The database and global
' context are stored only when they differ from the CourtDataLayer shared instances, and
' GlobalClass falls back to the shared globals.
Option Explicit On
Option Strict On

Imports System.ComponentModel

<Description("Stores system right information. - Individual Row Class for the tblRight Table"), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo( _
  "tblRight", _
  "Stores system right information.", _
  FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, _
  FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
  ExcludeModify:=False, _
  ExcludeAudit:=False, _
  SingleClassName:="cRight", _
  CollectionClassName:="cRights", _
  IsAdminClass:=True, _
  HasGlobalPointer:=True, _
  IsSettingsClass:=False), _
Category("Foreign Parents"), Serializable()> _
Public MustInherit Class cBaseRight
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Private Variables "

  ''' <summary>
  ''' Nothing here means the shared CourtDataLayer globals are in use; only the two-argument
  ''' constructor sets it, and only when a different instance is passed, and Dispose clears it
  ''' again.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing

  'Local File Cache Variables.
  Protected _RightID As Integer = 0
  ''' <summary>
  ''' Strings start empty and dates at Date.MinValue; these in-memory defaults differ from column
  ''' defaults such as ('access') or (getdate()) carried in the DBColumn attributes, which nothing
  ''' in this class applies.
  ''' </summary>
  Protected _RightDescription As String = String.Empty
  Protected _RightType As String = String.Empty
  Protected _RightName As String = String.Empty
  Protected _RightCategory As String = String.Empty
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue

#End Region '/ Variables

#Region " Public Properties "

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Resolved on every read rather than cached, so an item without its own context follows
      ' whatever CourtDataLayer.GlobalsShared holds at that moment, including after Dispose.
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

  <Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentRights() As cRights
    Get
      ' DirectCast throws InvalidCastException if the owning collection is of another type; with
      ' no owner it returns Nothing.
      Return DirectCast(Me.ParentCollection, cRights)
    End Get
  End Property

#End Region

#Region " New "

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New()

    ' Passing Nothing and passing the shared instance both leave _GlobalClass empty, so both end
    ' up reading the shared globals through GlobalClass.
    If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If

    ' The same rule for the database: only a non-null pDB that is not the shared database is kept
    ' in _DB_.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If

    ' Init runs after the context fields are set, so an override of Init in a derived class
    ' already sees them.
    Init()

  End Sub

  Public Sub New()
    MyBase.New()

    Init()

  End Sub

#End Region

#Region " Initializers "

  Public Overrides Sub Init()
    MyBase.Init()

    ' Set after MyBase.Init, so whatever the base Init assigns to this flag is replaced by False
    ' for rows of this table.
    Me._HasChildTable = False

  End Sub

#End Region

#Region " Finalize/Dispose "

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    ' Cleared after the base dispose; GlobalClass then answers with the shared globals again.
    _GlobalClass = Nothing
  End Sub

#End Region

#Region " Base Class Overrides "

  Public Overrides Property ID() As Integer
    Get
      ' ID reads and writes _RightID directly, so setting it bypasses the RightID setter: no
      ' ValueChanged call and no RightIDChanged event.
      Return _RightID
    End Get
    Set(ByVal Value As Integer)
      _RightID = Value
    End Set
  End Property

#End Region '/ Base Overrides Properties


#Region " Field Properties - Public "

#Region " (Events) RightID Changed Event - Customized Event"

  <Description("Event fired when the value in the RightID changes."), Category("Field Change Events")> _
  Public Event RightIDChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblRight.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="RightID"), Category("Database Fields"), Description("Primary key/identity field for tblRight.")> _
  Public Overridable Property RightID() As Integer
    Get
      Return _RightID
    End Get
    Set(ByVal Value As Integer)
      ' An equal value returns before anything else, so neither ValueChanged nor the event runs;
      ' every setter below opens with the same guard.
      If _RightID = Value Then Exit Property 'prevents unneeded saves.
      'Fires the Value Changed Event
      ValueChanged("RightID", _RightID, Value)
      ' ValueChanged has already received _RightID while it held the old value; assigning first
      ' would hand it the new value as both old and new.
      _RightID = Value
      ' ValueChanged runs even while _bSuppressDirty is set; only the field-specific event is held
      ' back.
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent RightIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) RightDescription Changed Event - Customized Event"

  <Description("Event fired when the value in the RightDescription changes."), Category("Field Change Events")> _
  Public Event RightDescriptionChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Description of the right.  This will be the display text on the rights administration screen.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", ColumnName:="RightDescription"), Category("Database Fields"), Description("Description of the right.  This will be the display text on the rights administration screen.")> _
  Public Overridable Property RightDescription() As String
    Get
      Return _RightDescription
    End Get
    Set(ByVal Value As String)
      ' The comparison uses the untrimmed Value. With "Admin" stored, setting "  Admin  " is
      ' unequal, so it goes on and passes the padded text to ValueChanged, then stores "Admin"
      ' again. A Nothing value equals an empty stored string and exits here; against non-empty
      ' text it reaches Value.Length and throws NullReferenceException.
      If _RightDescription = Value Then Exit Property 'prevents unneeded saves.
      ' The 255-character limit is checked on the untrimmed text and before any change. So 254
      ' characters plus two trailing spaces (256) throws and leaves the stored description
      ' untouched.
      If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      'Fires the Value Changed Event
      ValueChanged("RightDescription", _RightDescription, Value)
      ' Stored trimmed, so the getter can return a shorter string than the one assigned.
      _RightDescription = Value.Trim
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent RightDescriptionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) RightType Changed Event - Customized Event"

  <Description("Event fired when the value in the RightType changes."), Category("Field Change Events")> _
  Public Event RightTypeChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Type of right, ie method, query, etc.", MaxLength:=50, DefaultValue:="('access')", NativeType:="varchar", ColumnName:="RightType"), Category("Database Fields"), Description("Type of right, ie method, query, etc.")> _
  Public Overridable Property RightType() As String
    Get
      Return _RightType
    End Get
    Set(ByVal Value As String)
      If _RightType = Value Then Exit Property 'prevents unneeded saves.
      ' Limit of 50, the MaxLength in the attribute. A 51-character value throws with the table
      ' name and the setter's method name (set_RightType).
      If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      'Fires the Value Changed Event
      ValueChanged("RightType", _RightType, Value)
      _RightType = Value.Trim
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent RightTypeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) RightName Changed Event - Customized Event"

  <Description("Event fired when the value in the RightName changes."), Category("Field Change Events")> _
  Public Event RightNameChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Unique name of the right.  Most rights are system driven and should not be modified.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", ColumnName:="RightName"), Category("Database Fields"), Description("Unique name of the right.  Most rights are system driven and should not be modified.")> _
  Public Overridable Property RightName() As String
    Get
      Return _RightName
    End Get
    Set(ByVal Value As String)
      If _RightName = Value Then Exit Property 'prevents unneeded saves.
      ' Same 50-character limit as RightType; nothing here checks that the name is unique among
      ' rows.
      If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      'Fires the Value Changed Event
      ValueChanged("RightName", _RightName, Value)
      _RightName = Value.Trim
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent RightNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) RightCategory Changed Event - Customized Event"

  <Description("Event fired when the value in the RightCategory changes."), Category("Field Change Events")> _
  Public Event RightCategoryChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Category to group rights on the rights administration screen.", MaxLength:=255, DefaultValue:="('Main')", NativeType:="varchar", ColumnName:="RightCategory"), Category("Database Fields"), Description("Category to group rights on the rights administration screen.")> _
  Public Overridable Property RightCategory() As String
    Get
      Return _RightCategory
    End Get
    Set(ByVal Value As String)
      If _RightCategory = Value Then Exit Property 'prevents unneeded saves.
      ' Same 255-character limit as RightDescription.
      If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      'Fires the Value Changed Event
      ValueChanged("RightCategory", _RightCategory, Value)
      _RightCategory = Value.Trim
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent RightCategoryChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) CreateByUserID Changed Event - Customized Event"

  <Description("Event fired when the value in the CreateByUserID changes."), Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID"), Category("Database Fields"), Description("User ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Integer columns get no range check; any Int32, including 0 or negatives, is stored as
      ' given.
      If _CreateByUserID = Value Then Exit Property 'prevents unneeded saves.
      'Fires the Value Changed Event
      ValueChanged("CreateByUserID", _CreateByUserID, Value)
      _CreateByUserID = Value
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) CreateDate Changed Event - Customized Event"

  <Description("Event fired when the value in the CreateDate changes."), Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      ' Dates compare with =, so a difference in time of day alone counts as a change.
      If _CreateDate = Value Then Exit Property 'prevents unneeded saves.
      'Fires the Value Changed Event
      ValueChanged("CreateDate", _CreateDate, Value)
      _CreateDate = Value
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) ModifyByUserID Changed Event - Customized Event"

  <Description("Event fired when the value in the ModifyByUserID changes."), Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("User ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Same guard-then-report order as CreateByUserID; no check ties this value to
      ' CreateByUserID.
      If _ModifyByUserID = Value Then Exit Property 'prevents unneeded saves.
      'Fires the Value Changed Event
      ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
      _ModifyByUserID = Value
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#Region " (Events) ModifyDate Changed Event - Customized Event"

  <Description("Event fired when the value in the ModifyDate changes."), Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler

#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
      ' Nothing in the setter sets ModifyDate when other fields change; it only changes when
      ' assigned.
      If _ModifyDate = Value Then Exit Property 'prevents unneeded saves.
      'Fires the Value Changed Event
      ValueChanged("ModifyDate", _ModifyDate, Value)
      _ModifyDate = Value
      If Not _bSuppressDirty Then
        'Fires the Specific Class Value Change Event
        RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region '/ Field Properties - Public

End Class 'cBaseRight
