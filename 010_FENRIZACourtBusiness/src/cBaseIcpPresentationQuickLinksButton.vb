' Row class for tblIcpPresentationQuickLinksButton. It holds one quick-link button's presentation
' ID, name, caption, sequence, visibility and audit columns, each backed by a protected field and
' exposed through an overridable property. Every setter follows one pattern: compare with the
' current value, pass the old and new values to ValueChanged, store the value, then raise the
' matching Changed event unless _bSuppressDirty is set. The constructors attach an optional
' database and global context before calling Init. GlobalClass falls back to GlobalsShared when no
' specific context was stored.
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

<FENRIZATableInfo("tblIcpPresentationQuickLinksButton", "stores visibility,caption, and sequence information for icp quick link buttons", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cIcpPresentationQuickLinksButton", CollectionClassName:="cIcpPresentationQuickLinksButtons", HasGlobalPointer:=True, IsSettingsClass:=False, IsAdminClass:=True)>
<Serializable(), CategoryAttribute("Foreign Parents"), ComponentModel.Description("stores visibility,caption, and sequence information for icp quick link buttons - Individual Row Class for the tblIcpPresentationQuickLinksButton Table")>
Public MustInherit Class cBaseIcpPresentationQuickLinksButton
  Inherits FENRIZABaseClassItem

#Region " Class Level Variable Initialization "

  ''' <summary>
  ''' Holds a global context only when the caller passed one other than GlobalsShared; it stays
  ''' Nothing otherwise, so the getter below falls back to the shared instance.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>Gets
  ''' reference to the global class containing this object</summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Resolved on each read, so an object built with the parameterless constructor, or given
      ' GlobalsShared, reports GlobalsShared.
      If _GlobalClass Is Nothing Then
        Return GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

  ''' <summary>
  ''' This field also backs the ID override below, so both properties read and write the same value.
  ''' </summary>
  Protected _IcpPresentationQuickLinksButtonID As Integer = 0
  Protected _IcpPresentationID As Integer = 0
  Protected _Name As String = String.Empty
  Protected _Caption As String = String.Empty
  Protected _Sequence As Integer = 0
  ''' <summary>
  ''' Assigning Nothing to value-type fields gives their defaults: False here, 0 for the two user
  ''' IDs and Date.MinValue for the two dates, and a fresh row reports those until it is loaded or
  ''' set.
  ''' </summary>
  Protected _Visible As Boolean = Nothing
  Protected _CreateByUserID As Integer = Nothing
  Protected _CreateDate As Date = Nothing
  Protected _ModifyByUserID As Integer = Nothing
  Protected _ModifyDate As Date = Nothing

#End Region

#Region " Property Changed Events "

  ''' <summary>
  ''' Each Changed event is raised only from its own property setter, after the field is updated,
  ''' and only while _bSuppressDirty is False; assigning the value already held raises nothing.
  ''' </summary>
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""IcpPresentationQuickLinksButtonID"" property changes.")> _
  Public Event IcpPresentationQuickLinksButtonIDChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""IcpPresentationID"" property changes.")> _
  Public Event IcpPresentationIDChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Name"" property changes.")> _
  Public Event NameChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Caption"" property changes.")> _
  Public Event CaptionChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes.")> _
  Public Event SequenceChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Visible"" property changes.")> _
  Public Event VisibleChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler
  <Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Constructors And Overrides "

  ''' <summary>
  ''' The database passed to MyBase.New is also kept in _DB_, but only when it is non-null and not
  ''' DataBaseShared, mirroring how the global context is stored.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If
    ' Init runs last, so it runs after the context fields above are assigned.
    Init()
  End Sub
  ''' <summary>
  ''' Leaves both context fields unset, so GlobalClass returns GlobalsShared.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

  ''' <summary>
  ''' Runs the base initialization first, then sets _HasChildTable to False for this row type.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = False
  End Sub

#End Region

#Region " Parent Collection Properties "

  <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentIcpPresentationQuickLinksButtons() As cIcpPresentationQuickLinksButtons
    Get
      ' CType yields Nothing when there is no parent collection and throws InvalidCastException if
      ' the parent is some other collection type.
      Return CType(ParentCollection, cIcpPresentationQuickLinksButtons)
    End Get
  End Property

#End Region

#Region " Class Properties "

  ''' <summary>
  ''' Reads and writes the same field as IcpPresentationQuickLinksButtonID but skips the equality
  ''' check, ValueChanged and the Changed event, so assigning through ID leaves no change record.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _IcpPresentationQuickLinksButtonID
    End Get
    Set(ByVal Value As Integer)
      _IcpPresentationQuickLinksButtonID = Value
    End Set
  End Property
  ''' <summary>
  ''' Primary key/identity field for tblIcpPresentationQuickLinks.
  ''' </summary>
  <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Primary key/identity field for tblIcpPresentationQuickLinks.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IcpPresentationQuickLinksButtonID")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("Primary key/identity field for tblIcpPresentationQuickLinks.")> _
  Public Overridable Property IcpPresentationQuickLinksButtonID() As Integer
    Get
      Return _IcpPresentationQuickLinksButtonID
    End Get
    Set(ByVal Value As Integer)
      ' The order matters: ValueChanged receives the old value while the field still holds it,
      ' then the field is overwritten, then the event fires; swapping the first two steps would
      ' report the new value as the old one.
      If _IcpPresentationQuickLinksButtonID <> Value Then
        ValueChanged("IcpPresentationQuickLinksButtonID", _IcpPresentationQuickLinksButtonID, Value)
        _IcpPresentationQuickLinksButtonID = Value
        If Not _bSuppressDirty Then
          RaiseEvent IcpPresentationQuickLinksButtonIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' ID from tblIcpPresentation to which this record is related.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblIcpPresentation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IcpPresentationID")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("ID from tblIcpPresentation to which this record is related.")> _
  Public Overridable Property IcpPresentationID() As Integer
    Get
      Return _IcpPresentationID
    End Get
    Set(ByVal Value As Integer)
      If _IcpPresentationID <> Value Then
        ValueChanged("IcpPresentationID", _IcpPresentationID, Value)
        _IcpPresentationID = Value
        If Not _bSuppressDirty Then
          RaiseEvent IcpPresentationIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' name of the button
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="name of the button", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Name")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("name of the button")> _
  Public Overridable Property Name() As String
    Get
      Return _Name
    End Get
    Set(ByVal Value As String)
      ' The comparison and the length check use the untrimmed input, but the trimmed value is
      ' stored. Setting "Main " over "Main" therefore passes the check, calls ValueChanged and
      ' raises NameChanged while the field stays "Main".
      If _Name <> Value Then
        ' The limit applies before trimming, so 50 letters plus 2 trailing spaces (length 52)
        ' throws even though only 50 would be stored. A Nothing value over a non-empty name
        ' reaches this line and throws NullReferenceException. The last argument is the setter's
        ' method name, set_Name.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        ValueChanged("Name", _Name, Value)
        ' Only the stored copy is trimmed; ValueChanged above received the raw input.
        _Name = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent NameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The caption the user would like to see (blank = default)
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The caption the user would like to see (blank = default)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Caption")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("The caption the user would like to see (blank = default)")> _
  Public Overridable Property Caption() As String
    Get
      Return _Caption
    End Get
    Set(ByVal Value As String)
      ' VB string comparison treats Nothing as equal to an empty string, so assigning Nothing
      ' while the caption is empty changes nothing. The same untrimmed-compare, trimmed-store
      ' rules as Name apply.
      If _Caption <> Value Then
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        ValueChanged("Caption", _Caption, Value)
        _Caption = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CaptionChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' the sequence the button should be placed (1 based, 0 or blank = default)
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="the sequence the button should be placed (1 based, 0 or blank = default)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("the sequence the button should be placed (1 based, 0 or blank = default)")> _
  Public Overridable Property Sequence() As Integer
    Get
      Return _Sequence
    End Get
    Set(ByVal Value As Integer)
      ' No range check: any Integer is stored. The column description treats 0 as the default
      ' position and counts placed positions from 1.
      If _Sequence <> Value Then
        ValueChanged("Sequence", _Sequence, Value)
        _Sequence = Value
        If Not _bSuppressDirty Then
          RaiseEvent SequenceChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Flag to indicate whether or not the button should be visible
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the button should be visible", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Visible")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("Flag to indicate whether or not the button should be visible")> _
  Public Overridable Property Visible() As Boolean
    Get
      Return _Visible
    End Get
    Set(ByVal Value As Boolean)
      ' With the field defaulting to False, setting True on a new object is a change and raises
      ' VisibleChanged, while setting False is ignored.
      If _Visible <> Value Then
        ValueChanged("Visible", _Visible, Value)
        _Visible = Value
        If Not _bSuppressDirty Then
          RaiseEvent VisibleChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Party ID that created this record.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' The audit fields take any value with no validation and use the same compare, ValueChanged,
      ' store, event sequence as the other columns.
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
  ''' The date/time this record was created.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      ' An unset date holds Date.MinValue, so any real date assigned to a new row counts as a
      ' change.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Party ID that last modified this record.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The last date/time this record was modified.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
  <CategoryAttribute("Database Fields"), ComponentModel.Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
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

  ''' <summary>
  ''' Base disposal runs first, then the global reference is dropped, after which GlobalClass
  ''' returns GlobalsShared.
  ''' </summary>
  Protected Overrides Sub Dispose(disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub
End Class
