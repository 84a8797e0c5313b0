''' -----------------------------------------------------------------------------
''' <summary>
''' Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's). - Individual Row Class for the tblPartyRecusal Table
''' </summary>
<System.ComponentModel.Description("Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's). - Individual Row Class for the tblPartyRecusal Table")> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblPartyRecusal", "Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's).", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.SinglePointer, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, IsSettingsClass:=False, SingleClassName:="cPartyRecusal", CollectionClassName:="cPartyRecusals", ExcludeAudit:=False, ExcludeModify:=False, IsAdminClass:=True, HasGlobalPointer:=True)> _
Public MustInherit Class cBasePartyRecusal
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Class Variables"

  ''' <summary>
  ''' Instance-specific global context. It stays Nothing when the constructor receives Nothing or
  ''' the shared instance, so GlobalClass falls through to GlobalsShared in those cases, and Dispose
  ''' clears it back to Nothing.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing   ' Getting global class is expensive - cache instance.

  ' The following class level variables hold the values for each database column
  Protected _PartyRecusalID As Integer = 0
  ''' <summary>
  ''' Each column field starts at its type's default (0, Date.MinValue, empty string, False) until
  ''' set. The string setters below store their values trimmed.
  ''' </summary>
  Protected _JudgeID As Integer = 0
  Protected _RecusalPartyID As Integer = 0
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' Until a value is set, CreateDate reads Date.MinValue rather than the getdate() default
  ''' declared on the column attribute; ModifyDate behaves the same way.
  ''' </summary>
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue
  Protected _RecusalLastOrBusinessName As String = String.Empty
  Protected _RecusalFirstName As String = String.Empty
  Protected _RecusalMiddleName As String = String.Empty
  Protected _RecusalPrefixName As String = String.Empty
  Protected _RecusalSuffixName As String = String.Empty
  Protected _RecuseIfNameMatch As Boolean = False
  ''' <summary>
  ''' Int16 matches the smallint column. The setter does not restrict it to the 0 to 3 codes listed
  ''' in the column description.
  ''' </summary>
  Protected _NameMatchType As Int16 = 0

#End Region

#Region "Global Class"

  ''' <summary>
  ''' Read the global context through this property rather than _GlobalClass, since the field is
  ''' left Nothing whenever the shared instance applies.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        ' Falls back to the process-wide shared instance, for example after the parameterless
        ' constructor or after Dispose has cleared the cached field.
        Return GlobalsShared
      End If
    End Get
  End Property

#End Region

#Region "Constructors"

  ''' <summary>
  ''' The database goes to the base constructor and is also copied into _DB_ only when it is neither
  ''' Nothing nor DataBaseShared. Likewise pGlobal is cached only when it is a distinct instance, so
  ''' passing the shared objects leaves the defaults in place.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Caching GlobalsShared itself would be redundant, because GlobalClass already returns it when
    ' the field is Nothing.
    If (Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared) Then
      _GlobalClass = pGlobal
    End If

    ' Skipping the assignment for Nothing keeps the default database rather than replacing it with
    ' an empty reference.
    If (pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing) Then
      _DB_ = pDB 'Set the DB for this class. Otherwise accept the default which is the DBShared.
    End If

    ' Init runs last, after the database and global context are settled, so any setup it or the
    ' base Init performs sees the chosen database.
    Init()
  End Sub

  ''' <summary>
  ''' Uses the base defaults for the database and global context, so GlobalClass returns
  ''' GlobalsShared for objects built this way.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

#End Region

#Region "Overrides"

  Public Overrides Sub Init()
    ' The base initialization runs first, so the False assigned below is the value left once Init
    ' finishes.
    MyBase.Init()

    ' Marks rows of this table as having no child table.
    _HasChildTable = False
  End Sub

#End Region


#Region "Properties"

  ''' <summary>
  ''' Hidden from data binding and property browsers. It only exposes the base ParentCollection
  ''' typed as this table's collection class.
  ''' </summary>
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Description("Parent Type Collection, if Available")> _
   Public Overridable ReadOnly Property ParentPartyRecusals() As cPartyRecusals
    Get
      Return Me.ParentCollection
    End Get
  End Property

  ' Primary Key exposed
  Public Overrides Property ID() As Integer
    Get
      ' ID reads and writes the same backing field as PartyRecusalID.
      Return (_PartyRecusalID)
    End Get
    Set(ByVal value As Integer)
      ' Unlike the PartyRecusalID setter, this writes the field directly: no equality check, no
      ' ValueChanged record and no PartyRecusalIDChanged event.
      _PartyRecusalID = value
    End Set
  End Property

#End Region

#Region "Events"

  '  The following events fire when a particular value for a row's data changes
  <System.ComponentModel.Description("Event fired when the value in the ""PartyRecusalID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event PartyRecusalIDChanged As EventHandler
  ''' <summary>
  ''' Each Changed event below is raised from its property setter only after the field holds the new
  ''' value, only when that value differed from the old one, and not while _bSuppressDirty is True.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event JudgeIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecusalPartyID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RecusalPartyIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecusalLastOrBusinessName"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RecusalLastOrBusinessNameChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecusalFirstName"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RecusalFirstNameChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecusalMiddleName"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RecusalMiddleNameChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecusalPrefixName"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RecusalPrefixNameChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecusalSuffixName"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RecusalSuffixNameChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecuseIfNameMatch"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RecuseIfNameMatchChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""NameMatchType"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event NameMatchTypeChanged As EventHandler

#End Region

#Region "Public Properties"

  ' Exposes the data stored in the DB for access by the user.
  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the Recusal Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyRecusalID")> _
  <System.ComponentModel.Description("Primary Key for the Recusal Table")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property PartyRecusalID() As Integer
    Get
      Return _PartyRecusalID
    End Get
    Set(ByVal value As Integer)
      ' Equal values skip the whole block, so assigning the current key again neither records a
      ' change nor raises an event.
      If (_PartyRecusalID <> value) Then
        ' ValueChanged receives the old value before the field is overwritten; moving it after the
        ' assignment would pass the new value as both old and new.
        ValueChanged("PartyRecusalID", _PartyRecusalID, value) 'Fire Ghost Column Change
        _PartyRecusalID = value
        ' _bSuppressDirty silences only the event. The field and the ValueChanged record are still
        ' updated.
        If (Not _bSuppressDirty) Then RaiseEvent PartyRecusalIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="JudgeID of the judge with conflict of interest.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="JudgeID")> _
  <System.ComponentModel.Description("JudgeID of the judge with conflict of interest.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property JudgeID() As Integer
    Get
      Return _JudgeID
    End Get
    Set(ByVal value As Integer)
      ' Same compare, record, assign, notify order as PartyRecusalID. Reordering these steps would
      ' change what ValueChanged and event handlers observe.
      If (_JudgeID <> value) Then
        ValueChanged("JudgeID", _JudgeID, value) 'Fire Ghost Column Change
        _JudgeID = value
        If (Not _bSuppressDirty) Then RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the party the judge has a conflict of interest with.  Primarily will be AttorneyID's.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RecusalPartyID")> _
  <System.ComponentModel.Description("PartyID of the party the judge has a conflict of interest with.  Primarily will be AttorneyID's.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property RecusalPartyID() As Integer
    Get
      Return _RecusalPartyID
    End Get
    Set(ByVal value As Integer)
      ' RecusalPartyID is stored as given; any integer, including 0, is accepted without lookup.
      If (_RecusalPartyID <> value) Then
        ValueChanged("RecusalPartyID", _RecusalPartyID, value) 'Fire Ghost Column Change
        _RecusalPartyID = value
        If (Not _bSuppressDirty) Then RaiseEvent RecusalPartyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
  <System.ComponentModel.Description("Party ID that created this record")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal value As Integer)
      ' The creating user's ID is not filled in automatically here; whatever the caller assigns is
      ' recorded and stored.
      If (_CreateByUserID <> value) Then
        ValueChanged("CreateByUserID", _CreateByUserID, value) 'Fire Ghost Column Change
        _CreateByUserID = value
        If (Not _bSuppressDirty) Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
  <System.ComponentModel.Description("The date/time this record was created.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal value As Date)
      ' Dates compare by their full tick value, so a value differing only in seconds or
      ' milliseconds still counts as a change.
      If (_CreateDate <> value) Then
        ValueChanged("CreateDate", _CreateDate, value) 'Fire Ghost Column Change
        _CreateDate = value
        If (Not _bSuppressDirty) Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
  <System.ComponentModel.Description("Party ID that last modified this record.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal value As Integer)
      ' Same pattern as CreateByUserID: the caller supplies the ID, and an unchanged value is
      ' ignored.
      If (_ModifyByUserID <> value) Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, value) 'Fire Ghost Column Change
        _ModifyByUserID = value
        If (Not _bSuppressDirty) Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
  <System.ComponentModel.Description("The last date/time this record was modified.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal value As Date)
      ' ModifyDate is only stored here; nothing in this setter stamps the current time.
      If (_ModifyDate <> value) Then
        ValueChanged("ModifyDate", _ModifyDate, value) 'Fire Ghost Column Change
        _ModifyDate = value
        If (Not _bSuppressDirty) Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Last or business name of recusal party.", MaxLength:=750, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecusalLastOrBusinessName")> _
  <System.ComponentModel.Description("Last or business name of recusal party.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property RecusalLastOrBusinessName() As String
    Get
      Return _RecusalLastOrBusinessName
    End Get
    Set(ByVal value As String)
      ' The comparison uses the untrimmed value. For example, setting "Smith " while "Smith" is
      ' stored counts as a change: ValueChanged records "Smith" to "Smith ", the field is trimmed
      ' back to "Smith", and the event still fires. Passing Nothing while the field is empty does
      ' nothing, because VB string comparison treats Nothing as an empty string.
      If (_RecusalLastOrBusinessName <> value) Then
        ' The 750 limit matches the varchar MaxLength on the attribute and is checked before
        ' trimming. A 751-character value that is mostly trailing spaces still throws, and the
        ' field keeps its old value because nothing is assigned before the throw.
        If (value.Length > 750) Then   ' If the string is larger than the column
          ' GetCurrentMethod.Name inside a property setter yields the accessor name, here
          ' set_RecusalLastOrBusinessName, which is passed along with the table name.
          Throw New ElvaRo.MaxLengthExceededException(value, 750, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("RecusalLastOrBusinessName", _RecusalLastOrBusinessName, value) 'Fire Ghost Column Change
        ' Trim removes leading and trailing whitespace, so the stored text can be shorter than the
        ' value passed to ValueChanged.
        _RecusalLastOrBusinessName = value.Trim  ' Save the value).
        If (Not _bSuppressDirty) Then RaiseEvent RecusalLastOrBusinessNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="First name of recusal party.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecusalFirstName")> _
  <System.ComponentModel.Description("First name of recusal party.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property RecusalFirstName() As String
    Get
      Return _RecusalFirstName
    End Get
    Set(ByVal value As String)
      If (_RecusalFirstName <> value) Then
        ' Limit of 100 characters from the column definition. A 100-character first name is
        ' accepted; 101 characters throws before any state changes.
        If (value.Length > 100) Then   ' If the string is larger than the column
          Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("RecusalFirstName", _RecusalFirstName, value) 'Fire Ghost Column Change
        ' Stored trimmed, so "  John " is saved as "John" while ValueChanged saw the padded text.
        _RecusalFirstName = value.Trim  ' Save the value).
        If (Not _bSuppressDirty) Then RaiseEvent RecusalFirstNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Middle name of recusal party.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecusalMiddleName")> _
  <System.ComponentModel.Description("Middle name of recusal party.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property RecusalMiddleName() As String
    Get
      Return _RecusalMiddleName
    End Get
    Set(ByVal value As String)
      If (_RecusalMiddleName <> value) Then
        ' Limit of 50 characters, checked on the untrimmed value just like the other name columns.
        If (value.Length > 50) Then   ' If the string is larger than the column
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("RecusalMiddleName", _RecusalMiddleName, value) 'Fire Ghost Column Change
        _RecusalMiddleName = value.Trim  ' Save the value).
        If (Not _bSuppressDirty) Then RaiseEvent RecusalMiddleNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The Obsolete attribute makes each compile-time use of this property produce a compiler
  ''' warning; reading and writing still work normally.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecusalPrefixName")> _
  <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <System.ComponentModel.Category("Database Fields")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property RecusalPrefixName() As String
    Get
      Return _RecusalPrefixName
    End Get
    Set(ByVal value As String)
      If (_RecusalPrefixName <> value) Then
        ' Limit of 50 characters, checked before trimming; an oversized value throws and leaves
        ' the stored prefix unchanged.
        If (value.Length > 50) Then   ' If the string is larger than the column
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("RecusalPrefixName", _RecusalPrefixName, value) 'Fire Ghost Column Change
        _RecusalPrefixName = value.Trim  ' Save the value).
        If (Not _bSuppressDirty) Then RaiseEvent RecusalPrefixNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Also marked Obsolete, so uses of the suffix property produce compiler warnings too.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecusalSuffixName")> _
  <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
  <System.ComponentModel.Category("Database Fields")> _
  <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property RecusalSuffixName() As String
    Get
      Return _RecusalSuffixName
    End Get
    Set(ByVal value As String)
      If (_RecusalSuffixName <> value) Then
        ' Limit of 50 characters, checked before trimming, as with the prefix.
        If (value.Length > 50) Then   ' If the string is larger than the column
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("RecusalSuffixName", _RecusalSuffixName, value) 'Fire Ghost Column Change
        _RecusalSuffixName = value.Trim  ' Save the value).
        If (Not _bSuppressDirty) Then RaiseEvent RecusalSuffixNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Per the column description, a True value asks for recusal on a name match even when
  ''' RecusalPartyID differs. This class only stores the flag and performs no matching.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Recuse the judge if the name matches even if the PartyID does not match.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="RecuseIfNameMatch")> _
  <System.ComponentModel.Description("Recuse the judge if the name matches even if the PartyID does not match.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property RecuseIfNameMatch() As Boolean
    Get
      Return _RecuseIfNameMatch
    End Get
    Set(ByVal value As Boolean)
      ' A Boolean has no length or range to check, so only the inequality test guards the change
      ' record.
      If (_RecuseIfNameMatch <> value) Then
        ValueChanged("RecuseIfNameMatch", _RecuseIfNameMatch, value) 'Fire Ghost Column Change
        _RecuseIfNameMatch = value
        If (Not _bSuppressDirty) Then RaiseEvent RecuseIfNameMatchChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The code meanings (0 = Starts With, 1 = Ends With, 2 = Contains, 3 = Exact Match) live only in
  ''' this description; nothing here interprets them.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates how to perform the name match.  0 = Starts With, 1 = Ends With, 2 = Contains, 3 = Exact Match", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="NameMatchType")> _
  <System.ComponentModel.Description("Indicates how to perform the name match.  0 = Starts With, 1 = Ends With, 2 = Contains, 3 = Exact Match")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property NameMatchType() As Int16
    Get
      Return _NameMatchType
    End Get
    Set(ByVal value As Int16)
      ' Any Int16 is accepted, including negatives or codes above 3; only inequality with the
      ' current value is checked.
      If (_NameMatchType <> value) Then
        ValueChanged("NameMatchType", _NameMatchType, value) 'Fire Ghost Column Change
        _NameMatchType = value
        If (Not _bSuppressDirty) Then RaiseEvent NameMatchTypeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region

#Region "Dispose"

  ''' ----------------------------------------------------------------------------
  ''' <summary>
  ''' GC Dispose Method
  ''' </summary>
  ''' <param name="disposing">Disposing State</param>
  ''' ----------------------------------------------------------------------------
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Standard dispose pattern.
    MyBase.Dispose(disposing)

    ' Release managed resources...
    _GlobalClass = Nothing
  End Sub

#End Region

End Class
