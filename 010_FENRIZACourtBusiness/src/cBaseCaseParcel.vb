' Holds one row of the tblCaseParcel table in memory as an abstract base for a case parcel item,
' with one protected field, one change event and one overridable property per column. Every column
' setter follows the same path: it ignores a value equal to the stored one, checks string length
' against the column limit, passes the old and new value to the base ValueChanged, stores the
' value (strings trimmed), and then raises that column's event unless _bSuppressDirty is set. The
' constructors run Init after the base constructor and keep a database or global object only when
' it differs from the shared instance, which GlobalClass falls back to. Dispose runs the base
' cleanup before dropping the per-item global reference.
Imports System.text
Imports System.ComponentModel
Imports PTGCSLib.Utility
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
''' <summary>
''' Serializable lets instances be serialized together with their protected column fields; the
''' FENRIZATableInfo arguments bind this item class to tblCaseParcel and name cCaseParcel and
''' cCaseParcels as its single and collection classes, the latter matching the type that
''' ParentCaseParcels returns.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseParcel", "Stores legal information for a property.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseParcel", CollectionClassName:="cCaseParcels", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<ComponentModel.Description("Stores legal information for a property. - Individual Row Class for the tblCaseParcel Table")> _
Public MustInherit Class cBaseCaseParcel
  Inherits FENRIZABaseClassItem

#Region "Class level variables"
  ''' <summary>
  ''' Holds a caller-supplied global object only when it is not GlobalsShared, so Nothing here does
  ''' not mean "no global": GlobalClass then answers with GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Backing field for both the CaseParcelID property and the ID override; a write through ID
  ''' changes this value without calling ValueChanged or raising CaseParcelIDChanged.
  ''' </summary>
  Protected _CaseParcelID As Int32 = 0
  Protected _CaseID As Int32 = 0
  ''' <summary>
  ''' String fields start as String.Empty, and the setters cannot store Nothing: VB string
  ''' comparison treats Nothing as empty, so Nothing over empty text is no change, and over
  ''' non-empty text the setter calls Value.Length or Value.Trim on it first and fails there.
  ''' </summary>
  Protected _PropertyType As String = String.Empty
  Protected _CountyCode As String = String.Empty
  Protected _StateCode As String = String.Empty
  Protected _LegalDescription As String = String.Empty
  Protected _Lot As String = String.Empty
  Protected _Block As String = String.Empty
  Protected _Subdivision As String = String.Empty
  Protected _Section As String = String.Empty
  Protected _Township As String = String.Empty
  Protected _Range As String = String.Empty
  Protected _StateParcelNumber As String = String.Empty
  Protected _CountyParcelNumber As String = String.Empty
  Protected _PropertyAddress1 As String = String.Empty
  Protected _PropertyAddress2 As String = String.Empty
  Protected _PropertyCity As String = String.Empty
  Protected _PropertyState As String = String.Empty
  Protected _PropertyZip As String = String.Empty
  Protected _Comment As String = String.Empty
  Protected _CreateByUserID As Int32 = 0
  ''' <summary>
  ''' DateTime.MinValue stands for a date not yet assigned; the DefaultValue on the CreateDate and
  ''' ModifyDate attributes describes the database column, and nothing in this class replaces
  ''' MinValue on its own.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Int32 = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue
  ''' <summary>
  ''' Portion and the integer columns start at False and 0, the same values their setters then treat
  ''' as unchanged, so assigning False or 0 to a new item calls neither ValueChanged nor the change
  ''' event.
  ''' </summary>
  Protected _Portion As Boolean = False
  Protected _CountyID As Int32 = 0


#End Region

#Region "GlobalClass Access Property"
  ''' <summary>
  ''' Resolves the global object for this item: the one passed to the constructor when it was
  ''' stored, otherwise GlobalsShared; after Dispose clears the field, the same fallback applies.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      'Return Global Class
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      ' Reached for items built with the parameterless constructor, with pGlobal as Nothing, or
      ' with pGlobal being GlobalsShared itself, since none of these stores a value in
      ' _GlobalClass.
      Return GlobalsShared
    End Get

  End Property
#End Region

#Region "Parent Object Collection Access"
  'Begin Parent Collection Access
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' The base constructor receives pDB exactly as passed, including Nothing or DataBaseShared;
    ' the test below only decides whether _DB_ is assigned as well.
    MyBase.New(pDB)

    'Set GlobalClass if Available
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal


    ' Mirrors the global check above: a non-Nothing database other than DataBaseShared is copied
    ' into _DB_, while the shared instance or Nothing leaves _DB_ as the base constructor left it.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

    'Initialize Object
    Init()
  End Sub

  ''' <summary>
  ''' Leaves _GlobalClass as Nothing, so GlobalClass resolves to GlobalsShared, and assigns no
  ''' database beyond what the parameterless base constructor does.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    ' Both constructors call Init only after the base constructor; because Init is overridable, an
    ' override in a derived class runs here, before that derived class's own constructor body.
    Init()

  End Sub

  ''' <summary>
  ''' Runs the base initialisation first and then marks the item as having no child table; an
  ''' override in a derived class needs to call MyBase.Init so this flag is still set.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()

    'No Child Relations
    _HasChildTable = False


  End Sub

  ''' <summary>
  ''' Hidden from property grids and data binding by these attributes; gives typed access to the
  ''' base ParentCollection as cCaseParcels.
  ''' </summary>
  <ComponentModel.Description("Parent Type Collection, if Available")> _
   <ComponentModel.Browsable(False)> _
   <ComponentModel.ListBindable(False)> _
   <ComponentModel.Bindable(False)> _
   Public Overridable ReadOnly Property ParentCaseParcels() As cCaseParcels
    Get
      Return ParentCollection
    End Get
  End Property


  'Abstract Key Accessor
  Public Overrides Property ID() As Integer
    Get
      ' Maps the base key accessor onto the primary key field, so code working through ID reads
      ' the same value as CaseParcelID.
      Return _CaseParcelID
    End Get
    Set(ByVal value As Integer)
      ' Assigns the field directly instead of going through the CaseParcelID setter: no equality
      ' test, no ValueChanged call and no CaseParcelIDChanged event.
      _CaseParcelID = value
    End Set
  End Property
  'End Parent Collection Access
#End Region

#Region "Events"
  'Begin Column Changed Events
  <Category("Field Change Events"), _
Description("Event fired when the value in the ""CaseParcelID"" property changes.")> Public Event CaseParcelIDChanged As EventHandler
  ''' <summary>
  ''' Each column has its own EventHandler event, raised with the item as sender and EventArgs.Empty
  ''' only after the new value is stored, so a handler reading the property already sees the new
  ''' value.
  ''' </summary>
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""PropertyType"" property changes.")> Public Event PropertyTypeChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""CountyCode"" property changes.")> Public Event CountyCodeChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""StateCode"" property changes.")> Public Event StateCodeChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""LegalDescription"" property changes.")> Public Event LegalDescriptionChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Lot"" property changes.")> Public Event LotChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Block"" property changes.")> Public Event BlockChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Subdivision"" property changes.")> Public Event SubdivisionChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Section"" property changes.")> Public Event SectionChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Township"" property changes.")> Public Event TownshipChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Range"" property changes.")> Public Event RangeChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""StateParcelNumber"" property changes.")> Public Event StateParcelNumberChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""CountyParcelNumber"" property changes.")> Public Event CountyParcelNumberChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""PropertyAddress1"" property changes.")> Public Event PropertyAddress1Changed As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""PropertyAddress2"" property changes.")> Public Event PropertyAddress2Changed As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""PropertyCity"" property changes.")> Public Event PropertyCityChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""PropertyState"" property changes.")> Public Event PropertyStateChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""PropertyZip"" property changes.")> Public Event PropertyZipChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Comment"" property changes.")> Public Event CommentChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""Portion"" property changes.")> Public Event PortionChanged As EventHandler
  ''' <summary>
  ''' CountyID and CountyCode are separate columns with independent setters; setting one does not
  ''' change or check the other.
  ''' </summary>
  <Category("Field Change Events"), _
   Description("Event fired when the value in the ""CountyID"" property changes.")> Public Event CountyIDChanged As EventHandler

  'End Column Changed Events
#End Region

#Region "Table Properties"
  'Begin Table Properties
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseParcel.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseParcelID"), _
   CategoryAttribute("Database Fields"), _
   Description("Primary key/identity field for tblCaseParcel.")> Public Overridable Property CaseParcelID() As Int32
    Get
      Return _CaseParcelID
    End Get
    Set(ByVal Value As Int32)
      'Set the field value
      If _CaseParcelID <> Value Then
        ' ValueChanged receives the old value while the field still holds it; it runs even when
        ' _bSuppressDirty is True, which only silences the event below.
        ValueChanged("CaseParcelID", _CaseParcelID, Value)
        _CaseParcelID = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CaseParcelIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCase to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
CategoryAttribute("Database Fields"), _
Description("ID from tblCase to which this record is related")> Public Overridable Property CaseID() As Int32
    Get
      Return _CaseID
    End Get
    Set(ByVal Value As Int32)
      'Set the field value
      If _CaseID <> Value Then
        ' The setter accepts any integer, including 0 or a negative number, and performs no lookup
        ' against tblCase.
        ValueChanged("CaseID", _CaseID, Value)
        _CaseID = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The description refers to a lookup code, but the setter checks only length and trims; it does
  ''' not test the value against any lookup group.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code from tblLookup where LookupGroup = 'PropertyType'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyType"), _
CategoryAttribute("Database Fields"), _
Description("Code from tblLookup where LookupGroup = 'PropertyType'")> Public Overridable Property PropertyType() As String
    Get
      Return _PropertyType
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _PropertyType <> Value Then
        ' The length test runs on the untrimmed Value: with the limit of 50, a 48-character code
        ' plus three trailing spaces (51) throws MaxLengthExceededException even though the stored
        ' text would be 48. The exception carries the value, the limit, the table name and the
        ' method name from reflection, which for a property setter is "set_PropertyType".
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("PropertyType", _PropertyType, Value)
        ' The trimmed text is stored while ValueChanged above got the untrimmed Value. The
        ' equality test also uses the untrimmed Value, so assigning "abc " over a stored "abc"
        ' counts as a change and raises the event, yet the field still ends up as "abc".
        _PropertyType = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent PropertyTypeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The MaxLength in the attribute and the literal in the setter are separate numbers; widening
  ''' the column means changing both, or the setter keeps the old limit.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="County code from lookup group 'County'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyCode"), _
   CategoryAttribute("Database Fields"), _
   Description("County code from lookup group 'County'")> Public Overridable Property CountyCode() As String
    Get
      Return _CountyCode
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _CountyCode <> Value Then
        ' Same 50-character limit as PropertyType and StateCode, checked before trimming.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("CountyCode", _CountyCode, Value)
        _CountyCode = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CountyCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' StateCode allows 50 characters while PropertyState below allows 100; the two columns are
  ''' unrelated in this class and neither setter updates the other.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State code from lookup group States", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateCode"), _
   CategoryAttribute("Database Fields"), _
   Description("State code from lookup group States")> Public Overridable Property StateCode() As String
    Get
      Return _StateCode
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _StateCode <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("StateCode", _StateCode, Value)
        _StateCode = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent StateCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' MaxLength:=-1 marks a column with no limit, and the setter has no length test to match;
  ''' Comment is the only other column handled this way.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Legal Description", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LegalDescription"), _
   CategoryAttribute("Database Fields"), _
   Description("Legal Description")> Public Overridable Property LegalDescription() As String
    Get
      Return _LegalDescription
    End Get
    Set(ByVal Value As String)
      'Max Length Test Bypassed - No Max Length for this property
      If _LegalDescription <> Value Then
        'Set the field value
        ValueChanged("LegalDescription", _LegalDescription, Value)
        ' With no length test, Trim is the first call made on Value, so Nothing assigned over
        ' non-empty text fails at this point.
        _LegalDescription = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent LegalDescriptionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Lot, Block, Subdivision, Section, Township and Range each allow 250 characters, counted before
  ''' trimming.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Legal Lot", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Lot"), _
   CategoryAttribute("Database Fields"), _
   Description("Legal Lot")> Public Overridable Property Lot() As String
    Get
      Return _Lot
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _Lot <> Value Then
        If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("Lot", _Lot, Value)
        _Lot = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent LotChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Legal Block", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Block"), _
   CategoryAttribute("Database Fields"), _
   Description("Legal Block")> Public Overridable Property Block() As String
    Get
      Return _Block
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _Block <> Value Then
        If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("Block", _Block, Value)
        _Block = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent BlockChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Legal Subdivision", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Subdivision"), _
   CategoryAttribute("Database Fields"), _
   Description("Legal Subdivision")> Public Overridable Property Subdivision() As String
    Get
      Return _Subdivision
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _Subdivision <> Value Then
        If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("Subdivision", _Subdivision, Value)
        _Subdivision = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent SubdivisionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Legal Section", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Section"), _
   CategoryAttribute("Database Fields"), _
   Description("Legal Section")> Public Overridable Property Section() As String
    Get
      Return _Section
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _Section <> Value Then
        If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("Section", _Section, Value)
        _Section = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent SectionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Legal Township", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Township"), _
  CategoryAttribute("Database Fields"), _
  Description("Legal Township")> Public Overridable Property Township() As String
    Get
      Return _Township
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _Township <> Value Then
        If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("Township", _Township, Value)
        _Township = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent TownshipChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Legal Range", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Range"), _
   CategoryAttribute("Database Fields"), _
   Description("Legal Range")> Public Overridable Property Range() As String
    Get
      Return _Range
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _Range <> Value Then
        If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("Range", _Range, Value)
        _Range = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent RangeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' StateParcelNumber and CountyParcelNumber are free text of up to 50 characters; the setters do
  ''' not check format or uniqueness.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State Parcel ID number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateParcelNumber"), _
   CategoryAttribute("Database Fields"), _
   Description("State Parcel ID number")> Public Overridable Property StateParcelNumber() As String
    Get
      Return _StateParcelNumber
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _StateParcelNumber <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("StateParcelNumber", _StateParcelNumber, Value)
        _StateParcelNumber = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent StateParcelNumberChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="County Parcel ID number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyParcelNumber"), _
   CategoryAttribute("Database Fields"), _
   Description("County Parcel ID number")> Public Overridable Property CountyParcelNumber() As String
    Get
      Return _CountyParcelNumber
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _CountyParcelNumber <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("CountyParcelNumber", _CountyParcelNumber, Value)
        _CountyParcelNumber = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CountyParcelNumberChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Both address lines allow 255 characters, the widest fixed limit here; a 256-character line
  ''' throws even when the extra character is a trailing space.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address1 of the property", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyAddress1"), _
   CategoryAttribute("Database Fields"), _
   Description("Address1 of the property")> Public Overridable Property PropertyAddress1() As String
    Get
      Return _PropertyAddress1
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _PropertyAddress1 <> Value Then
        If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("PropertyAddress1", _PropertyAddress1, Value)
        _PropertyAddress1 = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent PropertyAddress1Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address2  of the property", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyAddress2"), _
   CategoryAttribute("Database Fields"), _
   Description("Address2  of the property")> Public Overridable Property PropertyAddress2() As String
    Get
      Return _PropertyAddress2
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _PropertyAddress2 <> Value Then
        If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("PropertyAddress2", _PropertyAddress2, Value)
        _PropertyAddress2 = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent PropertyAddress2Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' City and state of the property address each allow 100 characters.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="property city", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyCity"), _
   CategoryAttribute("Database Fields"), _
   Description("property city")> Public Overridable Property PropertyCity() As String
    Get
      Return _PropertyCity
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _PropertyCity <> Value Then
        If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("PropertyCity", _PropertyCity, Value)
        _PropertyCity = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent PropertyCityChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="property State", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyState"), _
   CategoryAttribute("Database Fields"), _
   Description("property State")> Public Overridable Property PropertyState() As String
    Get
      Return _PropertyState
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _PropertyState <> Value Then
        If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("PropertyState", _PropertyState, Value)
        _PropertyState = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent PropertyStateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The 20-character limit counts raw input: "12345-6789" (10 characters) passes, while the same
  ''' text padded with 11 spaces (21) throws instead of being trimmed to 10.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="property zip", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyZip"), _
   CategoryAttribute("Database Fields"), _
   Description("property zip")> Public Overridable Property PropertyZip() As String
    Get
      Return _PropertyZip
    End Get
    Set(ByVal Value As String)
      'Enforce MaxLength
      If _PropertyZip <> Value Then
        If Value.Length > 20 Then Throw New MaxLengthExceededException(Value, 20, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

        'Set the field value
        ValueChanged("PropertyZip", _PropertyZip, Value)
        _PropertyZip = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent PropertyZipChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Unlimited like LegalDescription: trimmed and stored at any length, with no
  ''' MaxLengthExceededException.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment"), _
   CategoryAttribute("Database Fields"), _
   Description("Comments")> Public Overridable Property Comment() As String
    Get
      Return _Comment
    End Get
    Set(ByVal Value As String)
      'Max Length Test Bypassed - No Max Length for this property
      If _Comment <> Value Then
        'Set the field value
        ValueChanged("Comment", _Comment, Value)
        _Comment = Value.Trim

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CommentChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' DefaultValue "((0))" is the database column default as recorded in the attribute; in memory
  ''' the field starts at 0 and stays there until assigned.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
   CategoryAttribute("Database Fields"), _
   Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      'Set the field value
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The &lt;&gt; test on DateTime is exact to the tick, so assigning the same instant is ignored,
  ''' while a value that differs only by milliseconds counts as a change.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
  CategoryAttribute("Database Fields"), _
  Description("The date/time this record was created.")> Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      'Set the field value
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' ModifyByUserID and ModifyDate are not stamped automatically by any setter in this class; they
  ''' change only when assigned like any other column.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
  CategoryAttribute("Database Fields"), _
  Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      'Set the field value
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
  CategoryAttribute("Database Fields"), _
  Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      'Set the field value
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Only a real toggle calls ValueChanged and raises PortionChanged; assigning the current value,
  ''' including False on a new item, does nothing.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="A portion of the property encumbered", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Portion"), _
  CategoryAttribute("Database Fields"), _
  Description("A portion of the property encumbered")> Public Overridable Property Portion() As Boolean
    Get
      Return _Portion
    End Get
    Set(ByVal Value As Boolean)
      'Set the field value
      If _Portion <> Value Then
        ValueChanged("Portion", _Portion, Value)
        _Portion = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent PortionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Foreign key to a county record; like CaseID it accepts any integer without a lookup, and 0 is
  ''' its starting value.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The foreign key of the associated County record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CountyID"), _
  CategoryAttribute("Database Fields"), _
  Description("The foreign key of the associated County record.")> Public Overridable Property CountyID() As Int32
    Get
      Return _CountyID
    End Get
    Set(ByVal Value As Int32)
      'Set the field value
      If _CountyID <> Value Then
        ValueChanged("CountyID", _CountyID, Value)
        _CountyID = Value

        'Fire Change event unless told not to
        If Not _bSuppressDirty Then RaiseEvent CountyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region

#Region " Dispose Methods "
  'dont implement the IDisposable interface, rely on base class Dispose(disposing) for cleanup
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base Dispose runs while _GlobalClass is still set, so anything it reaches through
    ' GlobalClass during cleanup still sees the global supplied to the constructor.
    MyBase.Dispose(disposing)

    ' Drops only the reference; the cGlobal object itself is not disposed here, and GlobalClass
    ' from now on returns GlobalsShared.
    _GlobalClass = Nothing

  End Sub
#End Region

End Class
