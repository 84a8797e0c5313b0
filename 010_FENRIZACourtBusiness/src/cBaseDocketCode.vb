Imports FENRIZA.Exceptions
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Extensions
Imports CourtEnums = FENRIZA.Core.CourtEnumerations
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.Core
Imports CourtFunctions = FENRIZA.Court.Business.cCourtFunctions

''' <summary>
''' Base class for a single tblDocketCode row. Each column follows one pattern: a protected field
''' for the in-memory value, a Changed event, and an overridable property whose setter records the
''' change and then raises the event.
''' </summary>
<Category("Foreign Parents")> <Description("Stores docket code and docket text information. - Individual Row Class for the tblDocketCode Table")> <Serializable()> <FENRIZATableInfo("tblDocketCode", "Stores docket code and docket text information.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketCode", CollectionClassName:="cDocketCodes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> Public MustInherit Class cBaseDocketCode
Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
#Region "Object Variables"
  ''' <summary>
  ''' Nothing means this row has no globals of its own, and GlobalClass falls back to GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' A new row starts from these defaults (0, empty string, False, DateTime.MinValue). Setters
  ''' compare against them, so assigning a default value to a fresh row records nothing and raises
  ''' no event.
  ''' </summary>
  Protected _DocketCodeID As Int32 = 0
  ''' <summary>
  ''' Writes through the DocketCode setter arrive here trimmed, after a length check of at most 50
  ''' characters counted before trimming. Because the field is Protected, a subclass can assign it
  ''' directly, which skips the length check, the trim, ValueChanged and DocketCodeChanged.
  ''' </summary>
  Protected _DocketCode As String = String.Empty
  ''' <summary>
  ''' No length limit applies to this text. The setter trims the whole string, so "  Motion filed  "
  ''' is kept as "Motion filed", and any leading indentation or trailing line break is lost.
  ''' </summary>
  Protected _DocketText As String = String.Empty
  ''' <summary>
  ''' Limited to 100 characters counted before trimming, twice the limit of the code-style columns
  ''' such as DocketCode and TemplateKey.
  ''' </summary>
  Protected _GeneralDescription As String = String.Empty
  ''' <summary>
  ''' Kept as a string rather than a DateTime. Nothing in this class parses or validates it, so any
  ''' text, including an empty string, is stored as given after trimming.
  ''' </summary>
  Protected _DocketDateDefault As String = String.Empty
  ''' <summary>
  ''' Holds several group descriptions separated by "." in one string, and all of them share the
  ''' single 100-character limit.
  ''' </summary>
  Protected _Category As String = String.Empty
  ''' <summary>
  ''' AutoDocket and OneOccurrenceOnly are separate flags, and each can hold True or False whatever
  ''' the other holds.
  ''' </summary>
  Protected _AutoDocket As Boolean = False
  Protected _OneOccurrenceOnly As Boolean = False
  Protected _DefaultImage As String = String.Empty
  Protected _TemplateKey As String = String.Empty
  Protected _RADTableName As String = String.Empty
  Protected _RADDependentFieldName As String = String.Empty
  ''' <summary>
  ''' A new row starts inactive, which matches the column default of 0 declared in the DBColumn
  ''' attribute.
  ''' </summary>
  Protected _Active As Boolean = False
  Protected _RecordingDocTypeCode As String = String.Empty
  ''' <summary>
  ''' Zero is both the starting value and a meaningful setting according to the column description.
  ''' A new row and a row explicitly set to 0 therefore cannot be told apart from this field alone.
  ''' </summary>
  Protected _SequenceOffset As Int32 = 0
  ''' <summary>
  ''' Declared as Int16 to match the smallint column. The starting 0 is the same value the column
  ''' description gives to a database NULL.
  ''' </summary>
  Protected _DefaultHideFromWeb As Int16 = 0
  Protected _DocketCodeGroup As String = String.Empty
  Protected _CaseReOpen As Boolean = False
  ''' <summary>
  ''' DisburseFunds and DisburseGarnishmentFunds are held in separate fields, each with its own
  ''' event. Setting one never changes the other.
  ''' </summary>
  Protected _DisburseFunds As Boolean = False
  Protected _RightName As String = String.Empty
  Protected _AssignReferenceNumbers As Boolean = False
  Protected _AutoPrintDocketLabel As Boolean = False
  Protected _PromptForExpectedPageCount As Boolean = False
  Protected _ERecord As Boolean = False
  Protected _ICPEnabled As Boolean = False
  Protected _CCISDocketCode As String = String.Empty
  ''' <summary>
  ''' Starts at 0, and the column declares no default. Nothing in this class maps 0 to a database
  ''' NULL or back.
  ''' </summary>
  Protected _ImageLocationID As Int32 = 0
  Protected _CreateByUserID As Int32 = 0
  ''' <summary>
  ''' CreateDate and ModifyDate both start at DateTime.MinValue, and no code in this class fills
  ''' them with the current time.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Int32 = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue
  ''' <summary>
  ''' DontSendToRedaction and OCROnly are independent flags. No setter makes one depend on the
  ''' other.
  ''' </summary>
  Protected _DontSendToRedaction As Boolean = False
  Protected _DisburseGarnishmentFunds As Boolean = False
  Protected _ERecordWithCertification As Boolean = False
  Protected _AutoDispositionType As String = String.Empty
  Protected _NonActivity As Boolean = False
  Protected _VORRequired As Boolean = False
  Protected _Book_Type As String = String.Empty
  ''' <summary>
  ''' The two sequence IDs and MaxPageNumber all start at 0, and their setters compare and store
  ''' them as plain Int32 values.
  ''' </summary>
  Protected _Book_SequenceNumberID As Int32 = 0
  Protected _Page_SequenceNumberID As Int32 = 0
  Protected _MaxPageNumber As Int32 = 0
  Protected _OCROnly As Boolean = False
  Protected _PromptDialogue As String = String.Empty
  ''' <summary>
  ''' This is the second key column alongside DocketCodeID, and a new row starts with CourtID 0.
  ''' </summary>
  Protected _CourtID As Int32 = 0
#End Region

#Region "Constructors"
  ''' <summary>
  ''' Returns the row's own globals only when the constructor received one that is not
  ''' GlobalsShared. Otherwise, and also after Dispose, it returns the shared instance.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' The field is read on each call rather than cached, so clearing it in Dispose changes what
      ' later calls return straight away.
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      ' GlobalsShared is read at the moment of the call, so a row without its own globals reflects
      ' whatever the shared instance is when GlobalClass is read.
      Return GlobalsShared
    End Get
  End Property

  ''' <summary>
  ''' Nothing is accepted for either argument. The globals then resolve through GlobalsShared, and
  ''' _DB_ keeps whatever the base constructor stored.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' The base constructor receives pDB as given, even when it is Nothing or DataBaseShared. In
    ' Visual Basic, this class's field initialisers run after this call returns, so the column
    ' defaults are in place before the assignments and Init below.
    MyBase.New(pDB)
    ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so the getter keeps
    ' following the shared object.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' _DB_ is replaced only for a connection object that is neither Nothing nor DataBaseShared. In
    ' every other case it stays as the base constructor left it.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after the globals and database are assigned, so an Init override can rely on both.
    Init()
  End Sub
  ''' <summary>
  ''' Used when neither a database nor globals are supplied. The base parameterless constructor
  ''' alone decides which connection _DB_ then holds.
  ''' </summary>
  Public Sub New()
    ' This class's field initialisers run once this base call returns, so the column fields hold
    ' their defaults by the time Init runs.
    MyBase.New()
    ' Parameterless construction skips both assignments, so GlobalClass resolves to GlobalsShared.
    Init()
  End Sub

  ''' <summary>
  ''' Called from both constructors, and Public, so it can also be called again later. It touches no
  ''' column field, so a repeated call leaves DocketCode and the other values as they are. It only
  ''' reruns the base initialisation and resets _HasChildTable.
  ''' </summary>
  Public Overrides Sub Init()
    ' The constructors call this overridable method, so a subclass override runs before the
    ' subclass's own field initialisers and constructor body. A value the override stores in a
    ' subclass field that has an initialiser is then overwritten by that initialiser.
    MyBase.Init()
    ' This is set after MyBase.Init, so this value is the one in effect for this row type,
    ' whatever the base initialisation does.
    _HasChildTable = False

  End Sub
#End Region

#Region "Default Row Properties"

  ''' <summary>
  ''' Returns the owning collection typed as cDocketCodes. It is hidden from data binding and the
  ''' designer.
  ''' </summary>
  <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentDocketCodes() As cDocketCodes
    Get
      ' ParentCollection's result is converted to cDocketCodes on return. When the row has no
      ' parent, Nothing passes through that conversion and the property returns Nothing.
      Return ParentCollection()
    End Get
  End Property

  ''' <summary>
  ''' ID reads and writes the key field directly. Unlike DocketCodeID, setting ID calls no
  ''' ValueChanged and raises no DocketCodeIDChanged.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      ' Returns the same field as DocketCodeID, so in this class ID and DocketCodeID read the same
      ' number.
      Return _DocketCodeID
    End Get
    Set(ByVal value As Integer)
      ' On a new row, ID = 42 makes no ValueChanged call and raises no event. DocketCodeID = 42
      ' instead calls ValueChanged with 0 and 42 and then raises DocketCodeIDChanged unless
      ' suppressed. A later DocketCodeID = 42 does nothing, because the field already holds 42.
      _DocketCodeID = value
    End Set
  End Property

  ''' <summary>
  ''' Each Changed event fires only after the new value is stored, and never while _bSuppressDirty
  ''' is True.
  ''' </summary>
  <Description("Event fired when the value in the ""DocketCodeID"" property changes."), Category("Field Change Events")> Public Event DocketCodeIDChanged As EventHandler
  ''' <summary>
  ''' Handlers get Me as sender and EventArgs.Empty, so neither the old nor the new value travels
  ''' with the event. A handler reads the property from the sender, which already returns the new,
  ''' trimmed value.
  ''' </summary>
  <Description("Event fired when the value in the ""DocketCode"" property changes."), Category("Field Change Events")> Public Event DocketCodeChanged As EventHandler
  ''' <summary>
  ''' Fires even for a change that differs only in outer whitespace. With "Filed" stored, assigning
  ''' "Filed " raises DocketTextChanged although DocketText still returns "Filed".
  ''' </summary>
  <Description("Event fired when the value in the ""DocketText"" property changes."), Category("Field Change Events")> Public Event DocketTextChanged As EventHandler
  <Description("Event fired when the value in the ""GeneralDescription"" property changes."), Category("Field Change Events")> Public Event GeneralDescriptionChanged As EventHandler
  <Description("Event fired when the value in the ""DocketDateDefault"" property changes."), Category("Field Change Events")> Public Event DocketDateDefaultChanged As EventHandler
  <Description("Event fired when the value in the ""Category"" property changes."), Category("Field Change Events")> Public Event CategoryChanged As EventHandler
  ''' <summary>
  ''' Boolean events fire on each flip. Setting AutoDocket to True and then back to False raises
  ''' this event twice, and the row ends up holding its starting value.
  ''' </summary>
  <Description("Event fired when the value in the ""AutoDocket"" property changes."), Category("Field Change Events")> Public Event AutoDocketChanged As EventHandler
  <Description("Event fired when the value in the ""OneOccurrenceOnly"" property changes."), Category("Field Change Events")> Public Event OneOccurrenceOnlyChanged As EventHandler
  <Description("Event fired when the value in the ""DefaultImage"" property changes."), Category("Field Change Events")> Public Event DefaultImageChanged As EventHandler
  <Description("Event fired when the value in the ""TemplateKey"" property changes."), Category("Field Change Events")> Public Event TemplateKeyChanged As EventHandler
  <Description("Event fired when the value in the ""RADTableName"" property changes."), Category("Field Change Events")> Public Event RADTableNameChanged As EventHandler
  <Description("Event fired when the value in the ""RADDependentFieldName"" property changes."), Category("Field Change Events")> Public Event RADDependentFieldNameChanged As EventHandler
  ''' <summary>
  ''' ActiveChanged fires only when the stored flag actually differs. Assigning False to a row that
  ''' already holds False raises nothing.
  ''' </summary>
  <Description("Event fired when the value in the ""Active"" property changes."), Category("Field Change Events")> Public Event ActiveChanged As EventHandler
  <Description("Event fired when the value in the ""RecordingDocTypeCode"" property changes."), Category("Field Change Events")> Public Event RecordingDocTypeCodeChanged As EventHandler
  <Description("Event fired when the value in the ""SequenceOffset"" property changes."), Category("Field Change Events")> Public Event SequenceOffsetChanged As EventHandler
  ''' <summary>
  ''' Raised for any different Int16, including values outside the 0 to 4 codes listed in the column
  ''' description.
  ''' </summary>
  <Description("Event fired when the value in the ""DefaultHideFromWeb"" property changes."), Category("Field Change Events")> Public Event DefaultHideFromWebChanged As EventHandler
  <Description("Event fired when the value in the ""DocketCodeGroup"" property changes."), Category("Field Change Events")> Public Event DocketCodeGroupChanged As EventHandler
  <Description("Event fired when the value in the ""CaseReOpen"" property changes."), Category("Field Change Events")> Public Event CaseReOpenChanged As EventHandler
  <Description("Event fired when the value in the ""DisburseFunds"" property changes."), Category("Field Change Events")> Public Event DisburseFundsChanged As EventHandler
  <Description("Event fired when the value in the ""RightName"" property changes."), Category("Field Change Events")> Public Event RightNameChanged As EventHandler
  <Description("Event fired when the value in the ""AssignReferenceNumbers"" property changes."), Category("Field Change Events")> Public Event AssignReferenceNumbersChanged As EventHandler
  <Description("Event fired when the value in the ""AutoPrintDocketLabel"" property changes."), Category("Field Change Events")> Public Event AutoPrintDocketLabelChanged As EventHandler
  <Description("Event fired when the value in the ""PromptForExpectedPageCount"" property changes."), Category("Field Change Events")> Public Event PromptForExpectedPageCountChanged As EventHandler
  <Description("Event fired when the value in the ""ERecord"" property changes."), Category("Field Change Events")> Public Event ERecordChanged As EventHandler
  <Description("Event fired when the value in the ""ICPEnabled"" property changes."), Category("Field Change Events")> Public Event ICPEnabledChanged As EventHandler
  <Description("Event fired when the value in the ""CCISDocketCode"" property changes."), Category("Field Change Events")> Public Event CCISDocketCodeChanged As EventHandler
  <Description("Event fired when the value in the ""ImageLocationID"" property changes."), Category("Field Change Events")> Public Event ImageLocationIDChanged As EventHandler
  ''' <summary>
  ''' The four audit events fire only when code assigns CreateByUserID, CreateDate, ModifyByUserID
  ''' or ModifyDate. No setter in this class writes those fields on behalf of another column.
  ''' </summary>
  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
  <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
  <Description("Event fired when the value in the ""DontSendToRedaction"" property changes."), Category("Field Change Events")> Public Event DontSendToRedactionChanged As EventHandler
  <Description("Event fired when the value in the ""DisburseGarnishmentFunds"" property changes."), Category("Field Change Events")> Public Event DisburseGarnishmentFundsChanged As EventHandler
  <Description("Event fired when the value in the ""ERecordWithCertification"" property changes."), Category("Field Change Events")> Public Event ERecordWithCertificationChanged As EventHandler
  <Description("Event fired when the value in the ""AutoDispositionType"" property changes."), Category("Field Change Events")> Public Event AutoDispositionTypeChanged As EventHandler
  <Description("Event fired when the value in the ""NonActivity"" property changes."), Category("Field Change Events")> Public Event NonActivityChanged As EventHandler
  <Description("Event fired when the value in the ""VORRequired"" property changes."), Category("Field Change Events")> Public Event VORRequiredChanged As EventHandler
  <Description("Event fired when the value in the ""Book_Type"" property changes."), Category("Field Change Events")> Public Event Book_TypeChanged As EventHandler
  <Description("Event fired when the value in the ""Book_SequenceNumberID"" property changes."), Category("Field Change Events")> Public Event Book_SequenceNumberIDChanged As EventHandler
  <Description("Event fired when the value in the ""Page_SequenceNumberID"" property changes."), Category("Field Change Events")> Public Event Page_SequenceNumberIDChanged As EventHandler
  <Description("Event fired when the value in the ""MaxPageNumber"" property changes."), Category("Field Change Events")> Public Event MaxPageNumberChanged As EventHandler
  <Description("Event fired when the value in the ""OCROnly"" property changes."), Category("Field Change Events")> Public Event OCROnlyChanged As EventHandler
  <Description("Event fired when the value in the ""PromptDialogue"" property changes."), Category("Field Change Events")> Public Event PromptDialogueChanged As EventHandler
  ''' <summary>
  ''' CourtIDChanged is raised for changes to a column flagged PrimaryKey. DocketCodeIDChanged is
  ''' the only other event tied to such a column.
  ''' </summary>
  <Description("Event fired when the value in the ""CourtID"" property changes."), Category("Field Change Events")> Public Event CourtIDChanged As EventHandler

  ''' <summary>
  ''' Identity key. CourtID is also flagged PrimaryKey, but ID exposes only this column.
  ''' </summary>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblDocketCode.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> <Category("Database Fields"), Description("Primary key/identity ID field for tblDocketCode.")> Public Overridable Property DocketCodeID() As Int32
    Get
      Return _DocketCodeID
    End Get
    Set(ByVal value As Int32)
      ' Assigning the current value does nothing: no change is recorded and no event is raised.
      If _DocketCodeID <> value Then
        ' ValueChanged runs before the field is written, so both its argument and _DocketCodeID
        ' still hold the old value at that point.
        ValueChanged("DocketCodeID", _DocketCodeID, value)
        ' The field is written only after ValueChanged returns. If ValueChanged throws,
        ' _DocketCodeID keeps its old value and no event is raised.
        _DocketCodeID = value
        ' _bSuppressDirty suppresses only the event; the change record and the assignment above
        ' still happen.
        If Not _bSuppressDirty Then
          ' RaiseEvent calls the handlers synchronously inside this setter. An exception thrown by
          ' a handler therefore leaves the setter with the new value already stored.
          RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The limit of 50 matches the varchar(50) column in the attribute.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined code to identify docket entry type.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketCode")> <Category("Database Fields"), Description("User defined code to identify docket entry type.")> Public Overridable Property DocketCode() As String
    Get
      ' Returns the stored, trimmed text. This can differ from the last value assigned when that
      ' value had outer spaces.
      Return _DocketCode
    End Get
    Set(ByVal value As String)
      ' The comparison uses the untrimmed value. Nothing compares equal to an empty string here,
      ' so assigning Nothing to an empty field is ignored. Against a non-empty field it reaches
      ' value.Length and throws. With "CV" stored, assigning " CV" counts as a change and raises
      ' the event, although the stored text stays "CV".
      If _DocketCode <> value Then
        ' The length is checked before trimming. For example, 45 characters followed by 6 spaces
        ' (51 in total) is rejected, even though the trimmed text would fit. Because the check
        ' runs before ValueChanged, a rejected value leaves the row unchanged.
        If value.Length > 50 Then
          ' MethodBase.GetCurrentMethod inside a property setter names the accessor method, so the
          ' exception receives "set_DocketCode" rather than "DocketCode". It also receives the
          ' rejected value, the limit 50 and the table name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ' ValueChanged receives the untrimmed value, while the field receives the trimmed one.
        ValueChanged("DocketCode", _DocketCode, value)
        ' Later comparisons use this trimmed text. Assigning " CV" over a stored "CV" is therefore
        ' treated as a change on every such assignment: ValueChanged is called and the event is
        ' raised each time, while the stored value never moves.
        _DocketCode = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DocketCodeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' MaxLength -1 marks an unbounded varchar column, so this setter has no length check. The text
  ''' is still trimmed.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Docket text to pull into new dockets when a docket code is entered.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketText")> <Category("Database Fields"), Description("Docket text to pull into new dockets when a docket code is entered.")> Public Overridable Property DocketText() As String
    Get
      Return _DocketText
    End Get
    Set(ByVal value As String)
      ' With no length check, this test is the only guard before Trim. Nothing assigned over
      ' non-empty text passes it, ValueChanged runs with Nothing as the new value, and value.Trim
      ' then throws, leaving _DocketText unchanged.
      If _DocketText <> value Then
        ValueChanged("DocketText", _DocketText, value)
        ' Trim removes whitespace at both ends only, so line breaks and spacing inside the docket
        ' text are kept.
        _DocketText = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DocketTextChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Same setter shape as DocketCode, but with a 100-character limit. The test is strictly greater
  ''' than, so exactly 100 characters pass and 101 throw.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="General Group description such as MOTION or ORDER", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GeneralDescription")> <Category("Database Fields"), Description("General Group description such as MOTION or ORDER")> Public Overridable Property GeneralDescription() As String
    Get
      Return _GeneralDescription
    End Get
    Set(ByVal value As String)
      If _GeneralDescription <> value Then
        ' The 100-character limit is counted before trimming, as for DocketCode.
        If value.Length > 100 Then
          ' The exception receives 100 as the limit and "set_GeneralDescription" as the method
          ' name.
          Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("GeneralDescription", _GeneralDescription, value)
        ' A 100-character description followed by one space is 101 characters and is rejected
        ' above, even though the 100 characters left after trimming would fit here.
        _GeneralDescription = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent GeneralDescriptionChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' This is free text with no length limit. Nothing in the setter checks that it holds a date.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The DocketDate to place for the Autodocket, Must return a date, if blank or an Invalid Date is returned it will set it to the current date/time.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketDateDefault")> <Category("Database Fields"), Description("The DocketDate to place for the Autodocket, Must return a date, if blank or an Invalid Date is returned it will set it to the current date/time.")> Public Overridable Property DocketDateDefault() As String
    Get
      Return _DocketDateDefault
    End Get
    Set(ByVal value As String)
      ' Only a difference in the text counts. Two strings that would name the same date are still
      ' a change, because nothing here interprets the value as a date.
      If _DocketDateDefault <> value Then
        ValueChanged("DocketDateDefault", _DocketDateDefault, value)
        ' Trimming is the only normalisation applied, so an all-space value ends up as an empty
        ' string.
        _DocketDateDefault = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DocketDateDefaultChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Only the ends are trimmed, so spaces around the internal "." separators stay: " Motions .
  ''' Orders " is stored as "Motions . Orders".
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Category to group docket codes into groups when adding new docket records.  Separate descriptions by "".""", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Category")> <Category("Database Fields"), Description("Category to group docket codes into groups when adding new docket records.  Separate descriptions by "".""")> Public Overridable Property Category() As String
    Get
      Return _Category
    End Get
    Set(ByVal value As String)
      If _Category <> value Then
        ' The "." separators between group descriptions count toward the 100 characters.
        If value.Length > 100 Then
          ' The exception receives 100 as the limit and "set_Category" as the method name.
          Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("Category", _Category, value)
        _Category = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CategoryChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Boolean columns take no validation; any flip is recorded and raised.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is an auto-docket type docket code.  Auto docket records will automatically add case docket records when associated fields are populated/changed by the user.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoDocket")> <Category("Database Fields"), Description("Indicates if this is an auto-docket type docket code.  Auto docket records will automatically add case docket records when associated fields are populated/changed by the user.")> Public Overridable Property AutoDocket() As Boolean
    Get
      Return _AutoDocket
    End Get
    Set(ByVal value As Boolean)
      ' Equality test on the flag. Assigning the value already held neither calls ValueChanged nor
      ' raises AutoDocketChanged.
      If _AutoDocket <> value Then
        ' ValueChanged gets the old and new flags as they are, for example False and then True on
        ' the first switch of a new row. Boolean columns have no trimming or conversion step.
        ValueChanged("AutoDocket", _AutoDocket, value)
        _AutoDocket = value
        If Not _bSuppressDirty Then
          RaiseEvent AutoDocketChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The setter stores the flag only; nothing here ties it to AutoDocket.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if auto docket records will always add a new case docket record, or will update an existing case docket record.  True indicates only one of these dociket codes can exist on a case.  False will always add a new case docket when the associated field value changes.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="OneOccurrenceOnly")> <Category("Database Fields"), Description("Indicates if auto docket records will always add a new case docket record, or will update an existing case docket record.  True indicates only one of these dociket codes can exist on a case.  False will always add a new case docket when the associated field value changes.")> Public Overridable Property OneOccurrenceOnly() As Boolean
    Get
      Return _OneOccurrenceOnly
    End Get
    Set(ByVal value As Boolean)
      ' This setter does not read AutoDocket. OneOccurrenceOnly can therefore be True on a row
      ' whose AutoDocket is False.
      If _OneOccurrenceOnly <> value Then
        ValueChanged("OneOccurrenceOnly", _OneOccurrenceOnly, value)
        _OneOccurrenceOnly = value
        If Not _bSuppressDirty Then
          RaiseEvent OneOccurrenceOnlyChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The column is unbounded, so there is no length check; the value is trimmed.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The type of image this docket should contain.  If the image is from a report then the reportkey should be populated here.  If the image is scanned in by the user, then ImageType + 'Image' should be populated here. For example, citations are scanned in by the user so this field should contain 'CitationImage',....PartialPaymentAgreements are a report so this field should contain the report key 'PartialPaymentAgreement'", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultImage")> <Category("Database Fields"), Description("The type of image this docket should contain.  If the image is from a report then the reportkey should be populated here.  If the image is scanned in by the user, then ImageType + 'Image' should be populated here. For example, citations are scanned in by the user so this field should contain 'CitationImage',....PartialPaymentAgreements are a report so this field should contain the report key 'PartialPaymentAgreement'")> Public Overridable Property DefaultImage() As String
    Get
      Return _DefaultImage
    End Get
    Set(ByVal value As String)
      ' With no length check, any length is accepted, and " CitationImage " is stored as
      ' "CitationImage". As with DocketText, Nothing over non-empty text throws at Trim after
      ' ValueChanged has run.
      If _DefaultImage <> value Then
        ValueChanged("DefaultImage", _DefaultImage, value)
        _DefaultImage = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DefaultImageChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' A plain key string. The setter checks only its length and does not look the key up anywhere.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Temlpate Key Associated with this Docket Code (For Autodockets) for Reverse Auto Docketing", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TemplateKey")> <Category("Database Fields"), Description("Temlpate Key Associated with this Docket Code (For Autodockets) for Reverse Auto Docketing")> Public Overridable Property TemplateKey() As String
    Get
      Return _TemplateKey
    End Get
    Set(ByVal value As String)
      If _TemplateKey <> value Then
        ' TemplateKey, RADTableName and RADDependentFieldName each allow at most 50 characters,
        ' counted before trimming. An over-long value throws before any change is recorded.
        If value.Length > 50 Then
          ' The exception receives 50 as the limit and "set_TemplateKey" as the method name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("TemplateKey", _TemplateKey, value)
        _TemplateKey = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent TemplateKeyChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Holds a table name as text. The setter does not check that such a table exists, or that
  ''' TemplateKey or AutoDocket is set alongside it.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Table Name For Reverse Auto Docketing  (Autodockets only)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RADTableName")> <Category("Database Fields"), Description("The Table Name For Reverse Auto Docketing  (Autodockets only)")> Public Overridable Property RADTableName() As String
    Get
      Return _RADTableName
    End Get
    Set(ByVal value As String)
      If _RADTableName <> value Then
        If value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("RADTableName", _RADTableName, value)
        _RADTableName = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent RADTableNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Follows the same 50-character rule as RADTableName. The two values are stored independently
  ''' and are never compared with each other here.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The feild name to link up for Reverse Auto Docketing (Autodockets only)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RADDependentFieldName")> <Category("Database Fields"), Description("The feild name to link up for Reverse Auto Docketing (Autodockets only)")> Public Overridable Property RADDependentFieldName() As String
    Get
      Return _RADDependentFieldName
    End Get
    Set(ByVal value As String)
      If _RADDependentFieldName <> value Then
        If value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("RADDependentFieldName", _RADDependentFieldName, value)
        _RADDependentFieldName = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent RADDependentFieldNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Switching Active from False to True calls ValueChanged with False and True, and raises
  ''' ActiveChanged unless _bSuppressDirty is True.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="This docket code is considered active", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> <Category("Database Fields"), Description("This docket code is considered active")> Public Overridable Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal value As Boolean)
      If _Active <> value Then
        ValueChanged("Active", _Active, value)
        _Active = value
        If Not _bSuppressDirty Then
          RaiseEvent ActiveChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Also limited to 50 characters counted before trimming. A 50-character code passes, and a 51st
  ''' character, even a space, throws.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Recording Docket Code for electronic Recording", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecordingDocTypeCode")> <Category("Database Fields"), Description("Recording Docket Code for electronic Recording")> Public Overridable Property RecordingDocTypeCode() As String
    Get
      Return _RecordingDocTypeCode
    End Get
    Set(ByVal value As String)
      If _RecordingDocTypeCode <> value Then
        If value.Length > 50 Then
          ' The exception receives 50 as the limit and "set_RecordingDocTypeCode" as the method
          ' name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("RecordingDocTypeCode", _RecordingDocTypeCode, value)
        _RecordingDocTypeCode = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent RecordingDocTypeCodeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Any Int32 is stored as given, including 0 and negative values. The setter does not clamp the
  ''' offset.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Autodocketing Only: positive values Adjusts daily sequence offset from the first position, set 0 for default value, which is last item in sequence per date  Negative values are minus the last position.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SequenceOffset")> <Category("Database Fields"), Description("Autodocketing Only: positive values Adjusts daily sequence offset from the first position, set 0 for default value, which is last item in sequence per date  Negative values are minus the last position.")> Public Overridable Property SequenceOffset() As Int32
    Get
      Return _SequenceOffset
    End Get
    Set(ByVal value As Int32)
      ' A plain integer comparison, so changing 0 to -2 or -2 to 3 is a change like any other. The
      ' meaning of the sign given in the column description is not applied in this class.
      If _SequenceOffset <> value Then
        ValueChanged("SequenceOffset", _SequenceOffset, value)
        ' Stored without clamping, so both Int32.MinValue and Int32.MaxValue are kept as given.
        _SequenceOffset = value
        If Not _bSuppressDirty Then
          RaiseEvent SequenceOffsetChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Any Int16 is stored unchanged. Nothing here limits the value to the codes listed in the
  ''' description, so 7 or -1 pass through.
  ''' </summary>
  <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration to determine what parts (if any) of the docket to hide (by default).  0 = Normal viewing; 1 = Hide The image ; 2 = Hide the entire case docket; 3= Always show docket and image; 4 = Not Set.  Database NULL for an integer field is converted to 0 in the base class, so a value of NULL will appear as Normal viewing to the base class.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="DefaultHideFromWeb")> <Category("Database Fields"), Description("Enumeration to determine what parts (if any) of the docket to hide (by default).  0 = Normal viewing; 1 = Hide The image ; 2 = Hide the entire case docket; 3= Always show docket and image; 4 = Not Set.  Database NULL for an integer field is converted to 0 in the base class, so a value of NULL will appear as Normal viewing to the base class.")> Public Overridable Property DefaultHideFromWeb() As Int16
    Get
      Return _DefaultHideFromWeb
    End Get
    Set(ByVal value As Int16)
      ' A value outside the Int16 range never reaches this comparison. With Option Strict On,
      ' assigning an Integer such as 40000 does not compile; otherwise the narrowing conversion
      ' throws OverflowException before the setter runs.
      If _DefaultHideFromWeb <> value Then
        ValueChanged("DefaultHideFromWeb", _DefaultHideFromWeb, value)
        ' Stored as a raw Int16 and not converted to any enumeration, so readers get back exactly
        ' the number that was assigned.
        _DefaultHideFromWeb = value
        If Not _bSuppressDirty Then
          RaiseEvent DefaultHideFromWebChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Holds one group name as a single string. The setter does not split it or check it against any
  ''' list of court types.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="To allow a group of docket codes for court type(s).", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketCodeGroup")> <Category("Database Fields"), Description("To allow a group of docket codes for court type(s).")> Public Overridable Property DocketCodeGroup() As String
    Get
      Return _DocketCodeGroup
    End Get
    Set(ByVal value As String)
      If _DocketCodeGroup <> value Then
        ' The 50-character limit is counted before trimming.
        If value.Length > 50 Then
          ' The exception receives 50 as the limit and "set_DocketCodeGroup" as the method name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("DocketCodeGroup", _DocketCodeGroup, value)
        _DocketCodeGroup = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DocketCodeGroupChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The CaseReOpen flag is stored on its own, and setting it changes no other property of this
  ''' row.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that this case was reopened.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CaseReOpen")> <Category("Database Fields"), Description("Indicates that this case was reopened.")> Public Overridable Property CaseReOpen() As Boolean
    Get
      Return _CaseReOpen
    End Get
    Set(ByVal value As Boolean)
      If _CaseReOpen <> value Then
        ValueChanged("CaseReOpen", _CaseReOpen, value)
        _CaseReOpen = value
        If Not _bSuppressDirty Then
          RaiseEvent CaseReOpenChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that funds need to get disbursed.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DisburseFunds")> <Category("Database Fields"), Description("Indicates that funds need to get disbursed.")> Public Overridable Property DisburseFunds() As Boolean
    Get
      Return _DisburseFunds
    End Get
    Set(ByVal value As Boolean)
      If _DisburseFunds <> value Then
        ValueChanged("DisburseFunds", _DisburseFunds, value)
        _DisburseFunds = value
        If Not _bSuppressDirty Then
          RaiseEvent DisburseFundsChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' A whitespace-only name is trimmed to an empty string. With "" stored, assigning "   " still
  ''' counts as a change, and the stored value remains "".
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If there is a right name entered in this field, the application will check to see if the user has access to this right and will make the docket row visible depending.  If no right is entered, the application does nothing with visibility of the docket.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RightName")> <Category("Database Fields"), Description("If there is a right name entered in this field, the application will check to see if the user has access to this right and will make the docket row visible depending.  If no right is entered, the application does nothing with visibility of the docket.")> Public Overridable Property RightName() As String
    Get
      Return _RightName
    End Get
    Set(ByVal value As String)
      If _RightName <> value Then
        ' The 50-character limit is counted before trimming.
        If value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("RightName", _RightName, value)
        ' "  ViewSealed " passes the length check at 13 characters and is stored as "ViewSealed".
        ' An all-space name becomes empty, which the column description treats as no right
        ' entered.
        _RightName = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent RightNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Auto assign casedocket reference numbers", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AssignReferenceNumbers")> <Category("Database Fields"), Description("Auto assign casedocket reference numbers")> Public Overridable Property AssignReferenceNumbers() As Boolean
    Get
      Return _AssignReferenceNumbers
    End Get
    Set(ByVal value As Boolean)
      If _AssignReferenceNumbers <> value Then
        ValueChanged("AssignReferenceNumbers", _AssignReferenceNumbers, value)
        _AssignReferenceNumbers = value
        If Not _bSuppressDirty Then
          RaiseEvent AssignReferenceNumbersChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Stored on its own. The AllowPrintDocketLabel condition named in the description is not checked
  ''' by this setter.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true and AllowPrintDocketLabel = true then print the label without prompt or action by user.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoPrintDocketLabel")> <Category("Database Fields"), Description("If true and AllowPrintDocketLabel = true then print the label without prompt or action by user.")> Public Overridable Property AutoPrintDocketLabel() As Boolean
    Get
      Return _AutoPrintDocketLabel
    End Get
    Set(ByVal value As Boolean)
      If _AutoPrintDocketLabel <> value Then
        ValueChanged("AutoPrintDocketLabel", _AutoPrintDocketLabel, value)
        _AutoPrintDocketLabel = value
        If Not _bSuppressDirty Then
          RaiseEvent AutoPrintDocketLabelChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Unlike most flags, the column declares no default, so a new row relies on the False field
  ''' initialiser.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this docketcode should elicit a prompt for an expected page count.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PromptForExpectedPageCount")> <Category("Database Fields"), Description("Flag to indicate whether or not this docketcode should elicit a prompt for an expected page count.")> Public Overridable Property PromptForExpectedPageCount() As Boolean
    Get
      Return _PromptForExpectedPageCount
    End Get
    Set(ByVal value As Boolean)
      If _PromptForExpectedPageCount <> value Then
        ValueChanged("PromptForExpectedPageCount", _PromptForExpectedPageCount, value)
        _PromptForExpectedPageCount = value
        If Not _bSuppressDirty Then
          RaiseEvent PromptForExpectedPageCountChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' ERecord and ERecordWithCertification are independent here, so the certification flag can be
  ''' True while ERecord is False.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the docket code should be e-recorded.  Case list can be run looking for case dockets with docket code flagged to e-record that are not recorded.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ERecord")> <Category("Database Fields"), Description("Indicates if the docket code should be e-recorded.  Case list can be run looking for case dockets with docket code flagged to e-record that are not recorded.")> Public Overridable Property ERecord() As Boolean
    Get
      Return _ERecord
    End Get
    Set(ByVal value As Boolean)
      If _ERecord <> value Then
        ValueChanged("ERecord", _ERecord, value)
        _ERecord = value
        If Not _bSuppressDirty Then
          RaiseEvent ERecordChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' As with PromptForExpectedPageCount, the column declares no default, so new rows take False
  ''' from the field initialiser.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this record should be available in In Court Processing.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ICPEnabled")> <Category("Database Fields"), Description("Flag to indicate whether or not this record should be available in In Court Processing.")> Public Overridable Property ICPEnabled() As Boolean
    Get
      Return _ICPEnabled
    End Get
    Set(ByVal value As Boolean)
      If _ICPEnabled <> value Then
        ValueChanged("ICPEnabled", _ICPEnabled, value)
        _ICPEnabled = value
        If Not _bSuppressDirty Then
          RaiseEvent ICPEnabledChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Kept separate from DocketCode, with its own 50-character limit. Nothing here keeps the two
  ''' codes in step.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CCIS ICD 2.0 - Table 110-21:  Standard Docket Code.  See Appendix C.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCISDocketCode")> <Category("Database Fields"), Description("CCIS ICD 2.0 - Table 110-21:  Standard Docket Code.  See Appendix C.")> Public Overridable Property CCISDocketCode() As String
    Get
      Return _CCISDocketCode
    End Get
    Set(ByVal value As String)
      If _CCISDocketCode <> value Then
        ' The 50-character limit is counted before trimming.
        If value.Length > 50 Then
          ' The exception receives 50 as the limit and "set_CCISDocketCode" as the method name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("CCISDocketCode", _CCISDocketCode, value)
        _CCISDocketCode = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CCISDocketCodeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The field starts at 0. The setter accepts any Int32 without checking it against another table.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ImageLocationID from tblImageLocation that indicates what Image Location to use for this docket code, if it is NULL then use the ImageUNC and DefaultDirectoryStructure from tblSetting.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ImageLocationID")> <Category("Database Fields"), Description("ImageLocationID from tblImageLocation that indicates what Image Location to use for this docket code, if it is NULL then use the ImageUNC and DefaultDirectoryStructure from tblSetting.")> Public Overridable Property ImageLocationID() As Int32
    Get
      Return _ImageLocationID
    End Get
    Set(ByVal value As Int32)
      ' Plain integer test. Setting 0 over a stored ID is a change, and ValueChanged is called
      ' with the old ID and 0.
      If _ImageLocationID <> value Then
        ValueChanged("ImageLocationID", _ImageLocationID, value)
        _ImageLocationID = value
        If Not _bSuppressDirty Then
          RaiseEvent ImageLocationIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The audit user IDs and dates are plain stored values. These setters do not fill them in on
  ''' their own.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> <Category("Database Fields"), Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal value As Int32)
      ' Can be changed after creation like any other column, so assigning 0 over a stored user ID
      ' counts as a change.
      If _CreateByUserID <> value Then
        ValueChanged("CreateByUserID", _CreateByUserID, value)
        _CreateByUserID = value
        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' DateTime.MinValue is the unset state. It lies before 1753-01-01, the earliest value a SQL
  ''' Server datetime column can hold.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> <Category("Database Fields"), Description("The date/time this record was created.")> Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal value As DateTime)
      ' DateTime inequality compares ticks only and ignores Kind. The same clock value assigned as
      ' Utc over a Local one therefore counts as no change and is not stored.
      If _CreateDate <> value Then
        ValueChanged("CreateDate", _CreateDate, value)
        ' Stored exactly as given. The setter does not round to the precision of the datetime
        ' column or shift time zones.
        _CreateDate = value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> <Category("Database Fields"), Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal value As Int32)
      ' A plain integer comparison with no link to the user making the change. The caller supplies
      ' the ID.
      If _ModifyByUserID <> value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, value)
        _ModifyByUserID = value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' No other setter in this class touches ModifyDate. Changing DocketCode or any other column
  ''' leaves ModifyDate as it was until this property is assigned.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> <Category("Database Fields"), Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal value As DateTime)
      ' Uses the same tick-only comparison as CreateDate, so a change of Kind alone is ignored.
      If _ModifyDate <> value Then
        ValueChanged("ModifyDate", _ModifyDate, value)
        _ModifyDate = value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Wether not to send to redaction.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DontSendToRedaction")> <Category("Database Fields"), Description("Wether not to send to redaction.")> Public Overridable Property DontSendToRedaction() As Boolean
    Get
      Return _DontSendToRedaction
    End Get
    Set(ByVal value As Boolean)
      If _DontSendToRedaction <> value Then
        ValueChanged("DontSendToRedaction", _DontSendToRedaction, value)
        _DontSendToRedaction = value
        If Not _bSuppressDirty Then
          RaiseEvent DontSendToRedactionChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that garnishment funds need to be disbursed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DisburseGarnishmentFunds")> <Category("Database Fields"), Description("Indicates that garnishment funds need to be disbursed.")> Public Overridable Property DisburseGarnishmentFunds() As Boolean
    Get
      Return _DisburseGarnishmentFunds
    End Get
    Set(ByVal value As Boolean)
      If _DisburseGarnishmentFunds <> value Then
        ValueChanged("DisburseGarnishmentFunds", _DisburseGarnishmentFunds, value)
        _DisburseGarnishmentFunds = value
        If Not _bSuppressDirty Then
          RaiseEvent DisburseGarnishmentFundsChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The certification stamp settings named in the description are not read here; only the flag is
  ''' stored.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whther or not to add a certification stamp to an erecording.  Depends upon this flag and the setup of certification stamp settings.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ERecordWithCertification")> <Category("Database Fields"), Description("Flag to indicate whther or not to add a certification stamp to an erecording.  Depends upon this flag and the setup of certification stamp settings.")> Public Overridable Property ERecordWithCertification() As Boolean
    Get
      Return _ERecordWithCertification
    End Get
    Set(ByVal value As Boolean)
      If _ERecordWithCertification <> value Then
        ValueChanged("ERecordWithCertification", _ERecordWithCertification, value)
        _ERecordWithCertification = value
        If Not _bSuppressDirty Then
          RaiseEvent ERecordWithCertificationChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Holds a type name as text. The setter does not check it against another table or against a
  ''' case's court type.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The AutoDispositionType from tblAutoDisposition to execute when this docketcode is added (provided parent case courttype is correct for the autodispoisition)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AutoDispositionType")> <Category("Database Fields"), Description("The AutoDispositionType from tblAutoDisposition to execute when this docketcode is added (provided parent case courttype is correct for the autodispoisition)")> Public Overridable Property AutoDispositionType() As String
    Get
      Return _AutoDispositionType
    End Get
    Set(ByVal value As String)
      If _AutoDispositionType <> value Then
        ' The 50-character limit is counted before trimming.
        If value.Length > 50 Then
          ' The exception receives 50 as the limit and "set_AutoDispositionType" as the method
          ' name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("AutoDispositionType", _AutoDispositionType, value)
        _AutoDispositionType = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent AutoDispositionTypeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to use this docket code to determine if a case would be considered active for the pending caseload report. (CCIS ICD 2.0 page 15)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="NonActivity")> <Category("Database Fields"), Description("Flag to indicate whether or not to use this docket code to determine if a case would be considered active for the pending caseload report. (CCIS ICD 2.0 page 15)")> Public Overridable Property NonActivity() As Boolean
    Get
      Return _NonActivity
    End Get
    Set(ByVal value As Boolean)
      If _NonActivity <> value Then
        ValueChanged("NonActivity", _NonActivity, value)
        _NonActivity = value
        If Not _bSuppressDirty Then
          RaiseEvent NonActivityChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The column declares no default, so a new row relies on the False field initialiser.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not View On Request is required.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="VORRequired")> <Category("Database Fields"), Description("Flag to indicate whether or not View On Request is required.")> Public Overridable Property VORRequired() As Boolean
    Get
      Return _VORRequired
    End Get
    Set(ByVal value As Boolean)
      If _VORRequired <> value Then
        ValueChanged("VORRequired", _VORRequired, value)
        _VORRequired = value
        If Not _bSuppressDirty Then
          RaiseEvent VORRequiredChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Limited to 50 characters counted before trimming, like the other code-style columns.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The booktype to use when recording this docket code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Book_Type")> <Category("Database Fields"), Description("The booktype to use when recording this docket code.")> Public Overridable Property Book_Type() As String
    Get
      Return _Book_Type
    End Get
    Set(ByVal value As String)
      If _Book_Type <> value Then
        ' The 50-character limit is counted before trimming.
        If value.Length > 50 Then
          ' The exception receives 50 as the limit and "set_Book_Type" as the method name.
          Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("Book_Type", _Book_Type, value)
        _Book_Type = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent Book_TypeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Book_SequenceNumberID, Page_SequenceNumberID and MaxPageNumber are independent integers. No
  ''' setter checks one against another, and 0 or negative values are accepted.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblSequenceNumber to use for booknumber for Document records for CaseDockets that use this docket code.  This is used in conjunction with the setting 'AlternateErecordStoredProcedure_1'", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Book_SequenceNumberID")> <Category("Database Fields"), Description("The ID from tblSequenceNumber to use for booknumber for Document records for CaseDockets that use this docket code.  This is used in conjunction with the setting 'AlternateErecordStoredProcedure_1'")> Public Overridable Property Book_SequenceNumberID() As Int32
    Get
      Return _Book_SequenceNumberID
    End Get
    Set(ByVal value As Int32)
      If _Book_SequenceNumberID <> value Then
        ValueChanged("Book_SequenceNumberID", _Book_SequenceNumberID, value)
        _Book_SequenceNumberID = value
        If Not _bSuppressDirty Then
          RaiseEvent Book_SequenceNumberIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblSequenceNumber to use for pagenumber for Document records for CaseDockets that use this docket code.  This is used in conjunction with the setting 'AlternateErecordStoredProcedure_1'", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Page_SequenceNumberID")> <Category("Database Fields"), Description("The ID from tblSequenceNumber to use for pagenumber for Document records for CaseDockets that use this docket code.  This is used in conjunction with the setting 'AlternateErecordStoredProcedure_1'")> Public Overridable Property Page_SequenceNumberID() As Int32
    Get
      Return _Page_SequenceNumberID
    End Get
    Set(ByVal value As Int32)
      If _Page_SequenceNumberID <> value Then
        ValueChanged("Page_SequenceNumberID", _Page_SequenceNumberID, value)
        _Page_SequenceNumberID = value
        If Not _bSuppressDirty Then
          RaiseEvent Page_SequenceNumberIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Stored without comparing it to any page or book number. A limit of 0 or a negative limit is
  ''' accepted, and the book rollover described for the column is not computed in this class.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The maximum page number to use for pagenumber for Document records for CaseDockets that use this docket code.  This is used in conjunction with the setting 'AlternateErecordStoredProcedure_1'.  The BookNumber will be incremented when the startingpagenumber + the number of document records in the casedocket exceeds this number.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MaxPageNumber")> <Category("Database Fields"), Description("The maximum page number to use for pagenumber for Document records for CaseDockets that use this docket code.  This is used in conjunction with the setting 'AlternateErecordStoredProcedure_1'.  The BookNumber will be incremented when the startingpagenumber + the number of document records in the casedocket exceeds this number.")> Public Overridable Property MaxPageNumber() As Int32
    Get
      Return _MaxPageNumber
    End Get
    Set(ByVal value As Int32)
      If _MaxPageNumber <> value Then
        ValueChanged("MaxPageNumber", _MaxPageNumber, value)
        _MaxPageNumber = value
        If Not _bSuppressDirty Then
          RaiseEvent MaxPageNumberChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicate whether or not to send to OCR without sending to redaction.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="OCROnly")> <Category("Database Fields"), Description("Indicate whether or not to send to OCR without sending to redaction.")> Public Overridable Property OCROnly() As Boolean
    Get
      Return _OCROnly
    End Get
    Set(ByVal value As Boolean)
      If _OCROnly <> value Then
        ValueChanged("OCROnly", _OCROnly, value)
        _OCROnly = value
        If Not _bSuppressDirty Then
          RaiseEvent OCROnlyChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The column is unbounded, so there is no length check. A whitespace-only prompt is trimmed to
  ''' an empty string.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Optional text to display to the user when adding a docket using this docket code.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PromptDialogue")> <Category("Database Fields"), Description("Optional text to display to the user when adding a docket using this docket code.")> Public Overridable Property PromptDialogue() As String
    Get
      Return _PromptDialogue
    End Get
    Set(ByVal value As String)
      ' As with DocketText, Nothing assigned over non-empty text passes this test, then throws at
      ' Trim after ValueChanged has run, leaving the old prompt in place.
      If _PromptDialogue <> value Then
        ValueChanged("PromptDialogue", _PromptDialogue, value)
        ' Only the ends are trimmed, so interior line breaks and spacing in the prompt are kept.
        _PromptDialogue = value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent PromptDialogueChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Like DocketCodeID, this column has False as its first DBColumn argument and PrimaryKey:=True.
  ''' </summary>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> <Category("Database Fields"), Description("ID from tblCourt to which this record is related.")> Public Overridable Property CourtID() As Int32
    Get
      ' Returned as stored. ID never reports CourtID, so two rows with the same DocketCodeID and
      ' different CourtID values have the same ID.
      Return _CourtID
    End Get
    Set(ByVal value As Int32)
      ' Changing CourtID goes through ValueChanged and CourtIDChanged like any data column, even
      ' though the column is flagged as a key. ID is not affected.
      If _CourtID <> value Then
        ValueChanged("CourtID", _CourtID, value)
        _CourtID = value
        If Not _bSuppressDirty Then
          RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region


#Region "Overridden Public Functions"
  ''' <summary>
  ''' Base disposal runs first. Clearing _GlobalClass afterwards makes GlobalClass return
  ''' GlobalsShared on a disposed row.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Base disposal receives the same disposing flag and runs before this row clears its own
    ' reference.
    MyBase.Dispose(disposing)
    ' Clearing the reference does not dispose the cGlobal object; the row simply stops pointing at
    ' it.
    _GlobalClass = Nothing
  End Sub
#End Region

End Class
