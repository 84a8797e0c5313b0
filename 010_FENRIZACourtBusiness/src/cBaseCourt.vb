Imports System.Reflection
Imports ElvaRo

#Region " cBaseCourt "
''' <summary>
''' Abstract row class for tblCourt; every column setter below follows one pattern. It compares,
''' checks the length for text, reports through ValueChanged with the old value, assigns, then
''' raises the column event only while _bSuppressDirty is False.
''' </summary>
<Serializable(), _
 FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCourt", "Court Agencies", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourt", CollectionClassName:="cCourts", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Court Agencies - Individual Row Class for the tblCourt Table")> _
  Public MustInherit Class cBaseCourt
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "  Class Level Variable Definitions "

  ''' <summary>
  ''' Stays Nothing when this item uses the shared global; the constructor only stores a cGlobal
  ''' that differs from GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Backing field for both CourtID and ID, so a write through either property is seen by the
  ''' other. The starting value of 0 makes AgencyJurisdictions skip its query, because it loads rows
  ''' only when ID is above 0.
  ''' </summary>
  Protected _CourtID As Integer = 0
  ''' <summary>
  ''' The field starts as String.Empty rather than Nothing. The CourtCode getter therefore returns
  ''' text on a new row, and assigning Nothing there compares equal and is ignored.
  ''' </summary>
  Protected _CourtCode As String = String.Empty
  ''' <summary>
  ''' The CourtDescription setter limits this field to 255 characters and stores it trimmed, like
  ''' the other text columns.
  ''' </summary>
  Protected _CourtDescription As String = String.Empty
  ''' <summary>
  ''' Zero stands for no county until a caller sets one. The setter accepts any Integer, including
  ''' negatives.
  ''' </summary>
  Protected _CountyID As Integer = 0
  ''' <summary>
  ''' DateTime.MinValue marks a date that has not been set; CreateDate, ModifyDate and Date1 to
  ''' Date5 all start there.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  ''' <summary>
  ''' Starts at 0 and changes only through the CreateByUserID setter; this class never fills it in
  ''' by itself.
  ''' </summary>
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' Holds DateTime.MinValue until written. Nothing in this class updates it when another column
  ''' changes.
  ''' </summary>
  Protected _ModifyDate As DateTime = DateTime.MinValue
  ''' <summary>
  ''' Like _CreateByUserID, this starts at 0 and changes only through its own setter.
  ''' </summary>
  Protected _ModifyByUserID As Integer = 0
  ''' <summary>
  ''' Zero until set. The setter stores any Integer without checking that a matching tblParty row
  ''' exists.
  ''' </summary>
  Protected _ClerkID As Integer = 0
  Protected _ChiefJudgeID As Integer = 0
  ''' <summary>
  ''' The CourtPartyID column default of "((0))" agrees with this starting value of 0.
  ''' </summary>
  Protected _CourtPartyID As Integer = 0
  ''' <summary>
  ''' Checked against a 50-character limit on write and stored trimmed.
  ''' </summary>
  Protected _CourtCategory As String = String.Empty
  ''' <summary>
  ''' The column default of "((0))" agrees with this starting value of 0.
  ''' </summary>
  Protected _CircuitPartyID As Integer = 0
  ''' <summary>
  ''' False matches the bit column's "((0))" default, so a new row starts inactive until Active is
  ''' set.
  ''' </summary>
  Protected _Active As Boolean = False
  ''' <summary>
  ''' Checked against a 50-character limit on write and stored trimmed, the same as CourtCode.
  ''' </summary>
  Protected _GovernmentType As String = String.Empty
  ''' <summary>
  ''' Text1 through Text5 each start empty. Each is checked against 250 characters on write and
  ''' stored trimmed.
  ''' </summary>
  Protected _Text1 As String = String.Empty
  Protected _Text2 As String = String.Empty
  Protected _Text3 As String = String.Empty
  Protected _Text4 As String = String.Empty
  Protected _Text5 As String = String.Empty
  Protected _Date1 As DateTime = DateTime.MinValue
  Protected _Date2 As DateTime = DateTime.MinValue
  Protected _Date3 As DateTime = DateTime.MinValue
  Protected _Date4 As DateTime = DateTime.MinValue
  Protected _Date5 As DateTime = DateTime.MinValue
  ''' <summary>
  ''' Nothing assigned to a Decimal is 0, so the money fields start at zero, matching their
  ''' "((0))" column default.
  ''' </summary>
  Protected _Money1 As Decimal = Nothing
  Protected _Money2 As Decimal = Nothing
  Protected _Money3 As Decimal = Nothing
  Protected _Money4 As Decimal = Nothing
  Protected _Money5 As Decimal = Nothing
  ''' <summary>
  ''' Integer1 through Integer5 start at 0, the same as their "((0))" column defaults.
  ''' </summary>
  Protected _Integer1 As Integer = 0
  Protected _Integer2 As Integer = 0
  Protected _Integer3 As Integer = 0
  Protected _Integer4 As Integer = 0
  Protected _Integer5 As Integer = 0
  ''' <summary>
  ''' Boolean1 through Boolean5 start False, which matches the "((0))" default of their bit columns.
  ''' </summary>
  Protected _Boolean1 As Boolean = False
  Protected _Boolean2 As Boolean = False
  Protected _Boolean3 As Boolean = False
  Protected _Boolean4 As Boolean = False
  Protected _Boolean5 As Boolean = False

#End Region

#Region "  Foreign Table Variables "

  ''' <summary>
  ''' Cached child collection, built on first read of AgencyJurisdictions. It is reset to Nothing
  ''' only by a CourtID change or Dispose.
  ''' </summary>
  Protected _FKT_AgencyJurisdictions As cAgencyJurisdictions = Nothing

#End Region

#Region " Global cGlobal Variable "

  ''' <summary>
  ''' Callers get GlobalsShared whenever no private cGlobal was passed in; this property never
  ''' returns Nothing unless GlobalsShared is Nothing.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Only the private field is tested. GlobalsShared is read at the moment of the call, not
      ' captured when the item was built, so the property returns whatever GlobalsShared holds at
      ' that time.
      If _GlobalClass Is Nothing Then
        Return GlobalsShared
      End If
      ' Reached only when the constructor was given a distinct cGlobal and Dispose has not yet
      ' cleared it.
      Return _GlobalClass
    End Get
  End Property

#End Region

#Region " Constructors "

  ''' <summary>
  ''' pDB goes to the base constructor first; Init runs last, after the global and database fields
  ''' are in place.
  ''' </summary>
  Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' VB requires the base constructor call to be the first statement. The base class therefore
    ' runs with pDB before this class looks at either argument.
    MyBase.New(pDB)
    ' Keeping the shared instance out of _GlobalClass means a Nothing field always means "use
    ' GlobalsShared".
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
      ' The test compares references (IsNot), so only the GlobalsShared object itself is filtered
      ' out. A different cGlobal instance with the same contents is still stored.
      _GlobalClass = pGlobal
    End If
    ' _DB_ is only written for a non-shared, non-Nothing database. Passing Nothing or
    ' DataBaseShared leaves it as the base constructor set it.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
      ' AgencyJurisdictions hands _DB_ to the child collection's constructor, so the database
      ' chosen here also reaches the children.
      _DB_ = pDB
    End If
    ' Init is overridable, so an override in a derived class runs here, before that derived
    ' class's own constructor body has run.
    Init()
  End Sub

  ''' <summary>
  ''' No database or global is given here, so GlobalClass falls back to GlobalsShared.
  ''' </summary>
  Public Sub New()
    ' This path assigns nothing to _DB_ or _GlobalClass. Both keep what the base constructor and
    ' the field initialisers give them.
    MyBase.New()
    ' Calling Init here as well means _HasChildTable is set whichever constructor builds the item.
    Init()
  End Sub

  Public Overrides Sub Init()
    ' A derived override of Init should also call MyBase.Init; otherwise this method never runs
    ' and _HasChildTable is not set.
    MyBase.Init()
    ' Set after MyBase.Init so the base cannot overwrite it; this class owns the
    ' AgencyJurisdictions child table.
    _HasChildTable = True
  End Sub

#End Region

#Region " Public Parent Property for associated collection member if in collection "

  ''' <summary>
  ''' The owning cCourts when this item belongs to one; the value comes straight from
  ''' ParentCollection.
  ''' </summary>
  <System.ComponentModel.Browsable(False), _
   System.ComponentModel.Bindable(False), _
   System.ComponentModel.ListBindable(False), _
   System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCourts() As cCourts
    Get
      ' The attributes above hide this property from binding and browsing. It has no setter, so
      ' the item cannot change its own collection through it.
      Return ParentCollection
    End Get
  End Property

#End Region

#Region " Public Overrides ID Property "

  ''' <summary>
  ''' Shares _CourtID with CourtID. Unlike the CourtID setter, this setter skips ValueChanged,
  ''' raises no event and keeps any cached AgencyJurisdictions.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      ' Returns the same value as CourtID, since both read _CourtID.
      Return _CourtID
    End Get
    Set(ByVal Value As Integer)
      ' Example: jurisdictions are loaded for key 7, then ID is set to 9. The cached collection
      ' stays, so AgencyJurisdictions still returns the rows for 7. Setting CourtID to 9
      ' afterwards matches the stored value, so it does nothing and does not clear the cache
      ' either.
      _CourtID = Value
    End Set
  End Property

#End Region

#Region " Individual Column Change Events "

  ''' <summary>
  ''' One event per column. Each is raised only when the new value differs from the stored one and
  ''' _bSuppressDirty is False.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes.")> _
  Public Event CourtIDChanged As EventHandler
  ''' <summary>
  ''' This event follows the setter's untrimmed comparison. Assigning "ABC " over a stored "ABC"
  ''' raises it, although the stored text stays "ABC".
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CourtCode"" property changes.")> _
  Public Event CourtCodeChanged As EventHandler
  ''' <summary>
  ''' Raised only after a value of at most 255 characters has been stored. A longer value throws
  ''' before any event is raised.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CourtDescription"" property changes.")> _
  Public Event CourtDescriptionChanged As EventHandler
  ''' <summary>
  ''' Like every event in this class, the handler receives EventArgs.Empty, so neither the old nor
  ''' the new value travels with it. Read the property on the sender instead.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CountyID"" property changes.")> _
  Public Event CountyIDChanged As EventHandler
  ''' <summary>
  ''' Raised when CreateDate changes by any number of ticks. Setting it back to DateTime.MinValue
  ''' also counts as a change.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler
  ''' <summary>
  ''' Raised only when ModifyDate is assigned explicitly. Changing other columns never raises it,
  ''' because nothing here stamps the modify date.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler
  ''' <summary>
  ''' Raised for any change of the integer, including a change to 0 or to a negative number.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""ClerkID"" property changes.")> _
  Public Event ClerkIDChanged As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""ChiefJudgeID"" property changes.")> _
  Public Event ChiefJudgeIDChanged As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CourtPartyID"" property changes.")> _
  Public Event CourtPartyIDChanged As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CourtCategory"" property changes.")> _
  Public Event CourtCategoryChanged As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""CircuitPartyID"" property changes.")> _
  Public Event CircuitPartyIDChanged As EventHandler
  ''' <summary>
  ''' Only a change between True and False raises ActiveChanged. Writing the current value again
  ''' raises nothing.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes.")> _
  Public Event ActiveChanged As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""GovernmentType"" property changes.")> _
  Public Event GovernmentTypeChanged As EventHandler
  ''' <summary>
  ''' Text1Changed through Text5Changed follow the same text rules as CourtCodeChanged, with a
  ''' 250-character limit.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Text1"" property changes.")> _
  Public Event Text1Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Text2"" property changes.")> _
  Public Event Text2Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Text3"" property changes.")> _
  Public Event Text3Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Text4"" property changes.")> _
  Public Event Text4Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Text5"" property changes.")> _
  Public Event Text5Changed As EventHandler
  ''' <summary>
  ''' Date1Changed through Date5Changed are raised only when the ticks differ. A value that differs
  ''' only in Kind raises nothing.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Date1"" property changes.")> _
  Public Event Date1Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Date2"" property changes.")> _
  Public Event Date2Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Date3"" property changes.")> _
  Public Event Date3Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Date4"" property changes.")> _
  Public Event Date4Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Date5"" property changes.")> _
  Public Event Date5Changed As EventHandler
  ''' <summary>
  ''' Money1Changed through Money5Changed are not raised when only the scale differs, as with 5 and
  ''' 5.00.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Money1"" property changes.")> _
  Public Event Money1Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Money2"" property changes.")> _
  Public Event Money2Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Money3"" property changes.")> _
  Public Event Money3Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Money4"" property changes.")> _
  Public Event Money4Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Money5"" property changes.")> _
  Public Event Money5Changed As EventHandler
  ''' <summary>
  ''' Integer1Changed through Integer5Changed are raised on any change of the integer value.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Integer1"" property changes.")> _
  Public Event Integer1Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Integer2"" property changes.")> _
  Public Event Integer2Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Integer3"" property changes.")> _
  Public Event Integer3Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Integer4"" property changes.")> _
  Public Event Integer4Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Integer5"" property changes.")> _
  Public Event Integer5Changed As EventHandler
  ''' <summary>
  ''' Boolean1Changed through Boolean5Changed are raised only when the value changes between True
  ''' and False.
  ''' </summary>
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Boolean1"" property changes.")> _
  Public Event Boolean1Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Boolean2"" property changes.")> _
  Public Event Boolean2Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Boolean3"" property changes.")> _
  Public Event Boolean3Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Boolean4"" property changes.")> _
  Public Event Boolean4Changed As EventHandler
  <System.ComponentModel.Category("Field Change Events"), _
   System.ComponentModel.Description("Event fired when the value in the ""Boolean5"" property changes.")> _
  Public Event Boolean5Changed As EventHandler

#End Region

#Region " Columns "

  ''' <summary>
  ''' Primary key. Changing it drops the cached jurisdictions so the next read of
  ''' AgencyJurisdictions loads rows for the new key.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key of this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The primary key of this record")> _
      Public Overridable Property CourtID() As Integer
    Get
      ' Reading does no loading or conversion; the field is returned as it is.
      Return _CourtID
    End Get
    Set(ByVal Value As Integer)
      ' Assigning the same value does nothing at all: no ValueChanged, no cache reset, no event.
      If _CourtID <> Value Then
        'clear any child table that may be set
        _FKT_AgencyJurisdictions = Nothing
        ' Called before the assignment so it receives the old key. Moving it below the next line
        ' would pass the new value twice.
        ValueChanged("CourtID", _CourtID, Value)
        ' Example: changing the key from 7 to 9 calls ValueChanged("CourtID", 7, 9), then stores
        ' 9.
        _CourtID = Value
        ' ValueChanged has already run at this point, so a suppressed change is still reported;
        ' only the event is withheld.
        If _bSuppressDirty = False Then
          ' Raised after the cache reset and after the new key is stored. A handler that reads
          ' AgencyJurisdictions therefore triggers a fresh load for the new key. If the new key is
          ' 0 or below, it gets an empty collection.
          RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text setters check length on the raw Value but store Value.Trim. A 50-character code
  ''' followed by two spaces is 52 long and throws, even though it would trim to 50.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The code designated for this Court record.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtCode"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The code designated for this Court record.")> _
      Public Overridable Property CourtCode() As String
    Get
      ' Returns the trimmed text. Neither the field initialiser nor Value.Trim produces Nothing,
      ' so this class's own code never leaves the field Nothing.
      Return _CourtCode
    End Get
    Set(ByVal Value As String)
      ' VB string comparison treats Nothing as an empty string. Nothing on an empty field is
      ' ignored, but on a field holding text it reaches Value.Length and throws.
      If _CourtCode <> Value Then
        ' The limit must stay equal to the DBColumn MaxLength above (50) so the check matches
        ' the varchar column.
        If Value.Length > 50 Then
          ' Thrown before ValueChanged and the assignment, so a rejected value leaves the field
          ' untouched, with no change report and no event. Example: a 51-character code throws,
          ' and the previous code stays.
          Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ' ValueChanged receives the untrimmed Value while the field keeps the trimmed one. For
        ' example, "ABC " over a stored "ABC" counts as a change though the stored text is
        ' unchanged.
        ValueChanged("CourtCode", _CourtCode, Value)
        ' Trimming happens after the length check, so the check never sees the shorter form.
        _CourtCode = Value.Trim
        ' Checked after the assignment. With _bSuppressDirty True, the trimmed value is still
        ' stored and reported; only CourtCodeChanged is withheld.
        If _bSuppressDirty = False Then
          ' Raised after the assignment so handlers read the new, trimmed value.
          RaiseEvent CourtCodeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same pattern as CourtCode with a 255 limit, kept equal to this column's MaxLength.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="A description for this Court record", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtDescription"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("A description for this Court record")> _
      Public Overridable Property CourtDescription() As String
    Get
      ' Returns the trimmed description stored by the setter below.
      Return _CourtDescription
    End Get
    Set(ByVal Value As String)
      ' The comparison uses the untrimmed value, so a trailing space on otherwise identical text
      ' is enough to pass this test.
      If _CourtDescription <> Value Then
        ' Example: 255 characters pass. The same text plus one trailing space is 256 characters
        ' and throws, although trimming would bring it back to 255.
        If Value.Length > 255 Then
          ' The exception receives the rejected value, the limit of 255, the table name and the
          ' name of the running setter, found through reflection.
          Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ' The old value is the stored, trimmed text; the new value is the caller's untrimmed text.
        ValueChanged("CourtDescription", _CourtDescription, Value)
        ' Stored trimmed, so leading and trailing spaces never reach the field through this
        ' setter.
        _CourtDescription = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtDescriptionChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Integer foreign key; 0 is the field's starting value, and nothing here checks that the
  ''' tblCounty row exists.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key related to a tblCounty record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CountyID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Foreign key related to a tblCounty record")> _
      Public Overridable Property CountyID() As Integer
    Get
      ' Reading does no county lookup; only the stored ID is returned.
      Return _CountyID
    End Get
    Set(ByVal Value As Integer)
      ' The integer comparison is exact, so writing the same ID again does nothing: no report and
      ' no event.
      If _CountyID <> Value Then
        ' Reported with the old ID before it is overwritten. For example, on a new row this calls
        ' ValueChanged("CountyID", 0, 12).
        ValueChanged("CountyID", _CountyID, Value)
        _CountyID = Value
        If _bSuppressDirty = False Then
          ' Raised only when _bSuppressDirty is False, after the new ID is stored.
          RaiseEvent CountyIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Written like any other column: the setter does not stamp dates or users itself, and a
  ''' suppressed write still goes through ValueChanged.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The datetime this record was created", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The datetime this record was created")> _
      Public Overridable Property CreateDate() As DateTime
    Get
      ' DateTime.MinValue here means that no creation date has been set.
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' Two DateTime.MinValue values are equal, so writing MinValue to a date that was never set
      ' does nothing.
      If _CreateDate <> Value Then
        ' Receives the previous date, which is DateTime.MinValue on a new row.
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If _bSuppressDirty = False Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The PartyID responsible for this record being created.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The PartyID responsible for this record being created.")> _
      Public Overridable Property CreateByUserID() As Integer
    Get
      ' Returns 0 until a caller sets it.
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Follows the same order as CountyID: compare, report the old value, assign, then raise the
      ' event if not suppressed.
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If _bSuppressDirty = False Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last datetime this record was modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last datetime this record was modified")> _
      Public Overridable Property ModifyDate() As DateTime
    Get
      ' Returns DateTime.MinValue until a caller assigns a modification time.
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      ' Writing the stored value again, tick for tick, does nothing.
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If _bSuppressDirty = False Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last PartyID to modify this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last PartyID to modify this record")> _
      Public Overridable Property ModifyByUserID() As Integer
    Get
      ' Returns 0 until a caller sets it.
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      ' An exact integer comparison, so repeating the same user ID is ignored.
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If _bSuppressDirty = False Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' This column's DefaultValue is an empty string, unlike the "((0))" on CourtPartyID, while the
  ''' field itself still starts at 0.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblParty for referencing the Clerk of this Court.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ClerkID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Foreign key to tblParty for referencing the Clerk of this Court.")> _
      Public Overridable Property ClerkID() As Integer
    Get
      Return _ClerkID
    End Get
    Set(ByVal Value As Integer)
      ' ClerkID is stored as given. Nothing here checks that the party exists or that it differs
      ' from ChiefJudgeID.
      If _ClerkID <> Value Then
        ValueChanged("ClerkID", _ClerkID, Value)
        _ClerkID = Value
        If _bSuppressDirty = False Then
          RaiseEvent ClerkIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' This column's DefaultValue is also an empty string, while the field starts at 0.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblParty referencing the Chief Judge for this Court.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChiefJudgeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Foreign key to tblParty referencing the Chief Judge for this Court.")> _
      Public Overridable Property ChiefJudgeID() As Integer
    Get
      Return _ChiefJudgeID
    End Get
    Set(ByVal Value As Integer)
      ' An exact integer comparison; a repeated ID is ignored with no report and no event.
      If _ChiefJudgeID <> Value Then
        ValueChanged("ChiefJudgeID", _ChiefJudgeID, Value)
        _ChiefJudgeID = Value
        If _bSuppressDirty = False Then
          RaiseEvent ChiefJudgeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Its DefaultValue of "((0))" agrees with the field's starting value of 0.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblParty referencing primary Court address, phone number, and email address.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtPartyID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Foreign key to tblParty referencing primary Court address, phone number, and email address.")> _
      Public Overridable Property CourtPartyID() As Integer
    Get
      Return _CourtPartyID
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer passes, including 0, the value a new row already holds.
      If _CourtPartyID <> Value Then
        ValueChanged("CourtPartyID", _CourtPartyID, Value)
        _CourtPartyID = Value
        If _bSuppressDirty = False Then
          RaiseEvent CourtPartyIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same text rules as CourtCode with a 50 limit; the length check runs on the untrimmed value.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Category to identify type of Court, i.e. Common Pleas, General Sessions, Bond Court, etc.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtCategory"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Category to identify type of Court, i.e. Common Pleas, General Sessions, Bond Court, etc.")> _
      Public Overridable Property CourtCategory() As String
    Get
      ' Returns the trimmed category text.
      Return _CourtCategory
    End Get
    Set(ByVal Value As String)
      ' The comparison sees the raw value. " Bond" differs from a stored "Bond" and is reported,
      ' even though it is stored as "Bond" again.
      If _CourtCategory <> Value Then
        ' The 50-character limit is the same figure as this column's MaxLength.
        If Value.Length > 50 Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("CourtCategory", _CourtCategory, Value)
        ' Trimmed only after the limit check has passed.
        _CourtCategory = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtCategoryChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Its DefaultValue of "((0))" matches the field's starting value of 0.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the Circuit this court belongs to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CircuitPartyID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("PartyID of the Circuit this court belongs to.")> _
      Public Overridable Property CircuitPartyID() As Integer
    Get
      Return _CircuitPartyID
    End Get
    Set(ByVal Value As Integer)
      ' An exact integer comparison; writing the current ID again does nothing.
      If _CircuitPartyID <> Value Then
        ValueChanged("CircuitPartyID", _CircuitPartyID, Value)
        _CircuitPartyID = Value
        If _bSuppressDirty = False Then
          RaiseEvent CircuitPartyIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' A bit column with MaxLength 1 and default "((0))", matching the field's starting value of
  ''' False.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this Court record is active.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Active"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates if this Court record is active.")> _
      Public Overridable Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal Value As Boolean)
      ' For Booleans, <> is True only when the stored value and the new value differ.
      If _Active <> Value Then
        ' The old value is passed first. For example, switching a new row on calls
        ' ValueChanged("Active", False, True).
        ValueChanged("Active", _Active, Value)
        _Active = Value
        If _bSuppressDirty = False Then
          RaiseEvent ActiveChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' A 50-character limit, the same rule as CourtCode.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of government, i.e. County, Municipality, City", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GovernmentType"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Type of government, i.e. County, Municipality, City")> _
      Public Overridable Property GovernmentType() As String
    Get
      Return _GovernmentType
    End Get
    Set(ByVal Value As String)
      If _GovernmentType <> Value Then
        ' Example: "Municipality" is 12 characters and passes. Any text over 50 characters throws
        ' before anything is stored or reported.
        If Value.Length > 50 Then
          Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("GovernmentType", _GovernmentType, Value)
        ' Stored trimmed, after the length check on the raw value.
        _GovernmentType = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent GovernmentTypeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Custom text fields Text1 to Text5 share the 250 limit, which must track their DBColumn
  ''' MaxLength.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom text field")> _
      Public Overridable Property Text1() As String
    Get
      ' Returns the trimmed text stored by the setter.
      Return _Text1
    End Get
    Set(ByVal Value As String)
      If _Text1 <> Value Then
        ' Example: 250 characters pass. 251 characters throw, and the previous Text1 stays.
        If Value.Length > 250 Then
          Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text1", _Text1, Value)
        ' Trimming can leave the stored text shorter than the value that was reported and
        ' length-checked.
        _Text1 = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent Text1Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text2 follows Text1 exactly: a 250-character check on the raw value, then trimmed storage.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom text field")> _
      Public Overridable Property Text2() As String
    Get
      Return _Text2
    End Get
    Set(ByVal Value As String)
      If _Text2 <> Value Then
        If Value.Length > 250 Then
          Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text2", _Text2, Value)
        _Text2 = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent Text2Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text3 follows Text1 exactly: a 250-character check on the raw value, then trimmed storage.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text3"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom text field")> _
      Public Overridable Property Text3() As String
    Get
      Return _Text3
    End Get
    Set(ByVal Value As String)
      If _Text3 <> Value Then
        If Value.Length > 250 Then
          Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text3", _Text3, Value)
        _Text3 = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent Text3Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text4 follows Text1 exactly: a 250-character check on the raw value, then trimmed storage.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text4"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom text field")> _
      Public Overridable Property Text4() As String
    Get
      Return _Text4
    End Get
    Set(ByVal Value As String)
      If _Text4 <> Value Then
        If Value.Length > 250 Then
          Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text4", _Text4, Value)
        _Text4 = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent Text4Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text5 follows Text1 exactly: a 250-character check on the raw value, then trimmed storage.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text5"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom text field")> _
      Public Overridable Property Text5() As String
    Get
      Return _Text5
    End Get
    Set(ByVal Value As String)
      If _Text5 <> Value Then
        If Value.Length > 250 Then
          Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End If
        ValueChanged("Text5", _Text5, Value)
        _Text5 = Value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent Text5Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' DateTime inequality compares ticks only, so two values with the same ticks but a different
  ''' Kind count as no change.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom date field")> _
      Public Overridable Property Date1() As DateTime
    Get
      ' Returns DateTime.MinValue until a caller sets a date.
      Return _Date1
    End Get
    Set(ByVal Value As DateTime)
      ' Example: assigning a value with the same ticks but a different Kind counts as no change,
      ' so the stored value and its Kind stay as they were.
      If _Date1 <> Value Then
        ValueChanged("Date1", _Date1, Value)
        ' Stored as given; no rounding or time zone conversion is applied here.
        _Date1 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Date1Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date2 follows Date1: it starts at MinValue, is compared by ticks and is stored without
  ''' conversion.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom date field")> _
      Public Overridable Property Date2() As DateTime
    Get
      Return _Date2
    End Get
    Set(ByVal Value As DateTime)
      If _Date2 <> Value Then
        ValueChanged("Date2", _Date2, Value)
        _Date2 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Date2Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date3 follows Date1: it starts at MinValue, is compared by ticks and is stored without
  ''' conversion.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date3"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom date field")> _
      Public Overridable Property Date3() As DateTime
    Get
      Return _Date3
    End Get
    Set(ByVal Value As DateTime)
      If _Date3 <> Value Then
        ValueChanged("Date3", _Date3, Value)
        _Date3 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Date3Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date4 follows Date1: it starts at MinValue, is compared by ticks and is stored without
  ''' conversion.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date4"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom date field")> _
      Public Overridable Property Date4() As DateTime
    Get
      Return _Date4
    End Get
    Set(ByVal Value As DateTime)
      If _Date4 <> Value Then
        ValueChanged("Date4", _Date4, Value)
        _Date4 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Date4Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date5 follows Date1: it starts at MinValue, is compared by ticks and is stored without
  ''' conversion.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date5"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom date field")> _
      Public Overridable Property Date5() As DateTime
    Get
      Return _Date5
    End Get
    Set(ByVal Value As DateTime)
      If _Date5 <> Value Then
        ValueChanged("Date5", _Date5, Value)
        _Date5 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Date5Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Decimal equality ignores scale, so assigning 5.00 over a stored 5 counts as no change and
  ''' raises nothing.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom money field")> _
      Public Overridable Property Money1() As Decimal
    Get
      ' Returns 0 on a new row.
      Return _Money1
    End Get
    Set(ByVal Value As Decimal)
      ' No rounding is applied. For example, 1.23456 is kept in the field as it is, although the
      ' money column type holds four decimal places.
      If _Money1 <> Value Then
        ValueChanged("Money1", _Money1, Value)
        ' Stored exactly as passed, scale included, once the comparison has found a different
        ' amount.
        _Money1 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Money1Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Money2 follows Money1: it starts at 0, the comparison ignores scale and no rounding is
  ''' applied.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom money field")> _
      Public Overridable Property Money2() As Decimal
    Get
      Return _Money2
    End Get
    Set(ByVal Value As Decimal)
      If _Money2 <> Value Then
        ValueChanged("Money2", _Money2, Value)
        _Money2 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Money2Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Money3 follows Money1: it starts at 0, the comparison ignores scale and no rounding is
  ''' applied.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money3"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom money field")> _
      Public Overridable Property Money3() As Decimal
    Get
      Return _Money3
    End Get
    Set(ByVal Value As Decimal)
      If _Money3 <> Value Then
        ValueChanged("Money3", _Money3, Value)
        _Money3 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Money3Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Money4 follows Money1: it starts at 0, the comparison ignores scale and no rounding is
  ''' applied.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money4"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom money field")> _
      Public Overridable Property Money4() As Decimal
    Get
      Return _Money4
    End Get
    Set(ByVal Value As Decimal)
      If _Money4 <> Value Then
        ValueChanged("Money4", _Money4, Value)
        _Money4 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Money4Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Money5 follows Money1: it starts at 0, the comparison ignores scale and no rounding is
  ''' applied.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money5"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom money field")> _
      Public Overridable Property Money5() As Decimal
    Get
      Return _Money5
    End Get
    Set(ByVal Value As Decimal)
      If _Money5 <> Value Then
        ValueChanged("Money5", _Money5, Value)
        _Money5 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Money5Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom integer field")> _
      Public Overridable Property Integer1() As Integer
    Get
      ' Returns 0 on a new row.
      Return _Integer1
    End Get
    Set(ByVal Value As Integer)
      ' An exact integer comparison; any different value, negative ones included, is reported and
      ' stored.
      If _Integer1 <> Value Then
        ValueChanged("Integer1", _Integer1, Value)
        _Integer1 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Integer1Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Integer2 to Integer5 follow Integer1: they start at 0, use an exact comparison and have no
  ''' range check.
  ''' </summary>
  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom integer field")> _
      Public Overridable Property Integer2() As Integer
    Get
      Return _Integer2
    End Get
    Set(ByVal Value As Integer)
      If _Integer2 <> Value Then
        ValueChanged("Integer2", _Integer2, Value)
        _Integer2 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Integer2Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer3"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom integer field")> _
      Public Overridable Property Integer3() As Integer
    Get
      Return _Integer3
    End Get
    Set(ByVal Value As Integer)
      If _Integer3 <> Value Then
        ValueChanged("Integer3", _Integer3, Value)
        _Integer3 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Integer3Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer4"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom integer field")> _
      Public Overridable Property Integer4() As Integer
    Get
      Return _Integer4
    End Get
    Set(ByVal Value As Integer)
      If _Integer4 <> Value Then
        ValueChanged("Integer4", _Integer4, Value)
        _Integer4 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Integer4Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer5"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom integer field")> _
      Public Overridable Property Integer5() As Integer
    Get
      Return _Integer5
    End Get
    Set(ByVal Value As Integer)
      If _Integer5 <> Value Then
        ValueChanged("Integer5", _Integer5, Value)
        _Integer5 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Integer5Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom boolean field")> _
      Public Overridable Property Boolean1() As Boolean
    Get
      ' Returns False on a new row.
      Return _Boolean1
    End Get
    Set(ByVal Value As Boolean)
      ' Only a change between True and False passes this test.
      If _Boolean1 <> Value Then
        ValueChanged("Boolean1", _Boolean1, Value)
        _Boolean1 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Boolean1Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom boolean field")> _
      Public Overridable Property Boolean2() As Boolean
    Get
      Return _Boolean2
    End Get
    Set(ByVal Value As Boolean)
      If _Boolean2 <> Value Then
        ValueChanged("Boolean2", _Boolean2, Value)
        _Boolean2 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Boolean2Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean3"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom boolean field")> _
      Public Overridable Property Boolean3() As Boolean
    Get
      Return _Boolean3
    End Get
    Set(ByVal Value As Boolean)
      If _Boolean3 <> Value Then
        ValueChanged("Boolean3", _Boolean3, Value)
        _Boolean3 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Boolean3Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean4"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom boolean field")> _
      Public Overridable Property Boolean4() As Boolean
    Get
      Return _Boolean4
    End Get
    Set(ByVal Value As Boolean)
      If _Boolean4 <> Value Then
        ValueChanged("Boolean4", _Boolean4, Value)
        _Boolean4 = Value
        If _bSuppressDirty = False Then
          RaiseEvent Boolean4Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean5"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Custom boolean field")> _
      Public Overridable Property Boolean5() As Boolean
    Get
      Return _Boolean5
    End Get
    Set(ByVal Value As Boolean)
      ' Like every setter in this class, nothing happens at all when the value is unchanged.
      If _Boolean5 <> Value Then
        ValueChanged("Boolean5", _Boolean5, Value)
        _Boolean5 = Value
        If _bSuppressDirty = False Then
          ' This is the last column event; every column setter above ends with the same suppress
          ' check.
          RaiseEvent Boolean5Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

#End Region

#Region " Children Table Properties "

  ''' <summary>
  ''' Lazy child collection of tblAgencyJurisdiction rows whose CourtID equals this record's
  ''' CourtID. CascadeSave on the attribute ties their save to this record.
  ''' </summary>
  <SharedRemoting.Attributes.ForeignKeyTable("tblAgencyJurisdiction", "CourtID", "tblCourt", "CourtID", CascadeSave:=True), System.ComponentModel.Category("ForeignKeyChildProperty"), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCourt (Court Agencies) based on values of CourtID ")> _
  Public Overridable ReadOnly Property AgencyJurisdictions() As cAgencyJurisdictions
    Get
      ' Built once and then cached. Later reads return the same instance and do not see rows
      ' changed in the database since the load.
      If _FKT_AgencyJurisdictions Is Nothing Then
        ' The raw _GlobalClass is passed, so the children get Nothing when this item relies on
        ' GlobalsShared.
        _FKT_AgencyJurisdictions = New cAgencyJurisdictions(_DB_, _GlobalClass)
        ' A record with ID 0 or below skips the query and gets an empty collection. It still
        ' gets its parent links below, so children can be added before the first save.
        If Me.ID > 0 Then
          ' WITH (NOLOCK) reads without taking shared locks, so the result can include rows from
          ' transactions that are not yet committed.
          Dim sSQL As String = "SELECT " & _FKT_AgencyJurisdictions.GetCSVListofDBFields & " FROM " & _FKT_AgencyJurisdictions.GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID"
          ' Wrapping the command in CObj makes the With block late bound, so .Parameters and
          ' .Clone are resolved at run time.
          With CObj(_DB.GetCommand(sSQL))
            ' The parameter name must match @CourtID in the SQL text. Me.CourtID and Me.ID read
            ' the same field.
            .Parameters.Add(_DB.Param("@CourtID", Me.CourtID))
            ' The cloned command is the one executed; the parameter is added before cloning so
            ' it is carried into the copy.
            Try
              ' GetDataTable runs the cloned command, and Load fills the new collection from the
              ' table it returns.
              _FKT_AgencyJurisdictions.Load(_DB.GetDataTable(CType(.Clone, System.Data.Common.DbCommand)))
            Catch
              ' Resetting the field means the next read starts over with a fresh collection
              ' instead of returning one that failed to load.
              _FKT_AgencyJurisdictions = Nothing
              ' A bare Throw rethrows the original exception with its stack trace, so the caller
              ' sees the database error itself.
              Throw
            End Try
          End With
        End If
        ' Parent links are set on both paths, empty or loaded, before InitChildClass runs.
        _FKT_AgencyJurisdictions.ParentItem = Me
        ' Both links point to this item: ParentItem as the general parent and ParentCourt as the
        ' typed one.
        _FKT_AgencyJurisdictions.ParentCourt = Me
        ' Runs after the load and after the parent links are set, so it sees the finished
        ' collection. It runs only on the read that builds the collection, never on cached reads.
        InitChildClass(_FKT_AgencyJurisdictions)
      End If
      ' Never Nothing after the first read, even when the query returns no rows.
      Return _FKT_AgencyJurisdictions
    End Get
  End Property

#End Region

#Region " Start of cBaseCourt - Subs and Functions for tblCourt (Court Agencies) Table "

  ''' <summary>
  ''' Base disposal runs first; only afterwards are the cached children and private global
  ''' released.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Base disposal runs while the child collection and the private global are still referenced.
    MyBase.Dispose(disposing)
    'make sure you keep this order
    _FKT_AgencyJurisdictions = Nothing
    ' From here on GlobalClass falls back to GlobalsShared, and a later AgencyJurisdictions read
    ' would build a new collection.
    _GlobalClass = Nothing
  End Sub

#End Region

End Class
#End Region
