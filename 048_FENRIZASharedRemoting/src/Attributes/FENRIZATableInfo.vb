Namespace Attributes

  ''' <summary>
  ''' Table-level mapping of a FENRIZABaseClassItem or FENRIZABaseClassCollection class: the table it
  ''' reads and writes, the names of its single-row and collection classes, and whether its saves are
  ''' audited to tblAudit and stamped with ModifyByUserID/ModifyDate.
  ''' </summary>
  ''' <remarks>
  ''' Usual form: (TableName, Description, ClassType, CollectionOrItem) followed by named settings.
  ''' A few classes pass the settings positionally after the first four arguments, in the order
  ''' ExcludeAudit, ExcludeModify, SingleClassName, CollectionClassName, HasGlobalPointer,
  ''' IsAdminClass, IsSettingsClass. There a text argument always fills SingleClassName and then
  ''' CollectionClassName, and a Boolean that lands on a class-name place sets HasGlobalPointer.
  ''' </remarks>
  <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=True)> _
  Public Class FENRIZATableInfo
    Inherits Attribute

    ''' <summary>Kind of class generated for the table (descriptive only).</summary>
    Public Enum eClassType As Integer
      ''' <summary>
      ''' Within this class the value is only stored and handed back through ClassType. The members
      ''' run from 0 to 166 with no gaps or repeats, so a new kind needs the next unused number.
      ''' Normal = 0 is also the value the constructor and the field start with.
      ''' </summary>
      [Normal] = 0
      [Table] = 1
      [Base] = 2
      [Collection] = 3
      [Item] = 4
      [BaseClass] = 5
      [Standard] = 6
      [SingleClass] = 7
      [Class] = 8
      [SingleItemClass] = 9
      [BusinessClass] = 10
      [TableClass] = 11
      [None] = 12
      [ForeignParent] = 13
      [Foreign] = 14
      [BusinessObject] = 15
      [SingleRow] = 16
      [Single] = 17
      [ParentTable] = 18
      [Business] = 19
      [eTable] = 20
      [TableOrView] = 21
      [SharedRemoting] = 22
      [Row] = 23
      [OneToMany] = 24
      [NotSet] = 25
      [NormalClass] = 26
      [DataTable] = 27
      [DBCollection] = 28
      [CollectionClass] = 29
      [ClassSpecifc] = 30
      [Child] = 31
      [Both] = 32
      [BaseCollection] = 33
      [Admin] = 34
      [TableBaseClass] = 35
      [SingleObject] = 36
      [SingleItem] = 37
      [Simple] = 38
      [SharedClass] = 39
      [SQLBACKED] = 40
      [Mapping] = 41
      [Iterative] = 42
      [ItemClass] = 43
      [IsTable] = 44
      [IndividualTable] = 45
      [GlobalClass] = 46
      [GeneratedFull] = 47
      [ForeignParents] = 48
      [FENRIZATable] = 49
      [Database] = 50
      [Data_Class] = 51
      [DataHandler] = 52
      [DataClass] = 53
      [Data] = 54
      [DBTable] = 55
      [Cls] = 56
      [ClassType] = 57
      [ClassItem] = 58
      [BusinessDataObjectClass] = 59
      [AdminTable] = 60
      [AdminClass] = 61
      [tblInfo] = 62
      [rowclass] = 63
      [multiable] = 64
      [fenrizaBusinessEntity] = 65
      [eTableClass] = 66
      [eSingleClass] = 67
      [eItem] = 68
      [eIsBaseClass] = 69
      [eCollectionClass] = 70
      [eCollection] = 71
      [eBase] = 72
      [cCasePetitionCaseDocket_Class] = 73
      [cBaseOnly] = 74
      [UserDefined] = 75
      [TypeRow] = 76
      [TypeBase] = 77
      [Template] = 78
      [TableTypeClass] = 79
      [TableNoChildren] = 80
      [TableExtension] = 81
      [TableDataClass] = 82
      [TableCollection] = 83
      [TYPE] = 84
      [Subordinate] = 85
      [StandardClass] = 86
      [StandardBusinessClass] = 87
      [StandAlone] = 88
      [SingleWithCollection] = 89
      [SingleRowClass] = 90
      [SingleRecord] = 91
      [SinglePointer] = 92
      [SingleOnly] = 93
      [SingleObjectType] = 94
      [SingleAndCollection] = 95
      [SearchObject] = 96
      [Relational] = 97
      [Reference] = 98
      [Process] = 99
      [Primary_Class] = 100
      [Primary] = 101
      [Persistent] = 102
      [PermanentPooledObject] = 103
      [ParentClass] = 104
      [Parent] = 105
      [MemberClass] = 106
      [MainTable] = 107
      [Main] = 108
      [Lookup] = 109
      [LinkTable] = 110
      [Item_NotDerived] = 111
      [ItemCollection] = 112
      [ItemClassWithCollection] = 113
      [ItemAndCollection] = 114
      [IsRealBase] = 115
      [IsObject] = 116
      [IsItem] = 117
      [IsBase] = 118
      [IndividualRecord] = 119
      [Individual] = 120
      [HasOneData] = 121
      [GenericPrimaryKeyIDNameOnly] = 122
      [Generic] = 123
      [FullFeature] = 124
      [Full] = 125
      [ForeignParentsOnly] = 126
      [ForeignClue] = 127
      [File] = 128
      [FXfrStructureClass] = 129
      [FENRIZAStandardClass] = 130
      [FENRIZABusinessObject] = 131
      [FENRIZABaseClassItem] = 132
      [EscrowAccount] = 133
      [DatabaseTable] = 134
      [DataReference] = 135
      [DataObject] = 136
      [DataAccessTable] = 137
      [DBClass] = 138
      [Concrete] = 139
      [Complex] = 140
      [Collection_Of_Items] = 141
      [CollectionWithDB] = 142
      [CollectionOrItem] = 143
      [CollectionOfClass] = 144
      [CollectionBase] = 145
      [CollectionAndItem] = 146
      [ClassTable] = 147
      [ClassForGenericFENRIZATable] = 148
      [ClassClass] = 149
      [ClassAndCollection] = 150
      [CLASS_ONLY] = 151
      [CLASS_COLLECTION] = 152
      [CLASS_ADMIN] = 153
      [BusinessObjectTable] = 154
      [BusinessLogic] = 155
      [BusinessItem] = 156
      [BusClass] = 157
      [BaseObject] = 158
      [BaseDatabase] = 159
      [BaseDataClass] = 160
      [BaseCollectionClass] = 161
      [BaseClassItem] = 162
      [AppGen] = 163
      [Administrative] = 164
      [AdminObject] = 165
      [Abstract] = 166
    End Enum

    ''' <summary>Collection = 0: the class holds rows of the table; Item = 1: it holds one row;
    ''' 2: both; 3: not stated.</summary>
    Public Enum eCollectionOrItem As Integer
      ''' <summary>
      ''' Many names share the same four numbers. For example, Item, ItemClass, Single and IsItem
      ''' are all 1, so comparing values cannot tell which name a class wrote. For a number with
      ''' several names, ToString may return any of them. Collection = 0 is the default used by the
      ''' field and the constructor.
      ''' </summary>
      [Collection] = 0
      [Item] = 1
      [ItemClass] = 1
      [IsCollection] = 0
      [IsItem] = 1
      [CollectionClass] = 0
      [eCollection] = 0
      [ItemOnly] = 1
      [CollectionOnly] = 0
      [eItem] = 1
      [Single] = 1
      ''' <summary>
      ''' The first of the names for 2, meaning the class holds both a row and rows of the table.
      ''' </summary>
      [CollectionItem] = 2
      [CollectionAndItem] = 2
      [Both] = 2
      [SingleItem] = 1
      ''' <summary>
      ''' The first of the names for 3, meaning the kind is not stated. BaseClass, NotSet and
      ''' Neither share this value.
      ''' </summary>
      [None] = 3
      [ItemCollection] = 2
      [IsItemClass] = 1
      [IndividualItem] = 1
      [Individual] = 1
      [tableItem] = 1
      [tableCollection] = 0
      [eNotCollection] = 1
      [eItemClass] = 1
      [eIsItem] = 1
      [eBothCollectionAndItem] = 2
      [dbCollection] = 0
      [cBaseOnly] = 3
      [WithCollection] = 0
      [Will_Be_Collection_Class] = 0
      [TypeItem] = 1
      [TypeClass] = 3
      [SingleRowItem] = 1
      [SingleClassOnly] = 1
      [SINGLE_ITEM] = 1
      [Only] = 3
      [OneToMany] = 2
      [NotSet] = 3
      [Normal] = 3
      [Neither] = 3
      [ItmeOnly] = 1
      [Items] = 1
      [Item_Class] = 1
      [ItemForeignParentOnly] = 1
      [ItemBaseClass] = 1
      [IsSingle] = 1
      [IsPartOfACollection] = 1
      [IsIndividual] = 1
      [IsACollectionClass] = 0
      [ISNOTCOLLECTION] = 1
      [Group] = 2
      [EitherOne] = 2
      [ContainsIndividualRows] = 0
      [CollectionType] = 0
      [CollectionIncludeItem] = 2
      [CollectionBaseClass] = 0
      [CollectionBase] = 0
      [COLLECTION_CLASS] = 0
      [BothIndividualAndCollection] = 2
      [BothCollectionAndItem] = 2
      [BaseClass] = 3
      [AllOtherClasses] = 3
    End Enum

    ''' <summary>Database platform of the table (the platforms FENRIZADataBase knows).</summary>
    Public Enum eDatabaseType As Integer
      ''' <summary>
      ''' The numbers are fixed, so a stored Integer maps back to the same platform. As with any
      ''' enum, an unassigned variable of this type reads as 0, which is MSSQL.
      ''' </summary>
      MSSQL = 0
      Oracle = 1
      Informix = 2
      MySQL = 3
    End Enum

    ''' <summary>
    ''' Each slot equals the position of the constructor argument it decodes. p5 is the fifth
    ''' argument, so slot 5 is ExcludeAudit. The loop below adds SlotExcludeAudit to the array index
    ''' to get these numbers. p12 to p14 land on slots 12 to 14, which no case handles.
    ''' </summary>
    Private Const SlotExcludeAudit As Integer = 5
    Private Const SlotExcludeModify As Integer = 6
    Private Const SlotSingleClassName As Integer = 7
    Private Const SlotCollectionClassName As Integer = 8
    Private Const SlotHasGlobalPointer As Integer = 9
    Private Const SlotIsAdminClass As Integer = 10
    Private Const SlotIsSettingsClass As Integer = 11

    ''' <summary>
    ''' With these starting values, a class that states only a table name is audited, stamped with
    ''' ModifyByUserID/ModifyDate, and has no class names or flags.
    ''' </summary>
    Private _TableName As String = String.Empty
    Private _Description As String = String.Empty
    Private _ClassType As eClassType = eClassType.Normal
    Private _CollectionOrItem As eCollectionOrItem = eCollectionOrItem.Collection
    Private _ExcludeAudit As Boolean = False
    Private _ExcludeModify As Boolean = False
    Private _SingleClassName As String = String.Empty
    Private _CollectionClassName As String = String.Empty
    Private _HasGlobalPointer As Boolean = False
    Private _IsAdminClass As Boolean = False
    Private _IsSettingsClass As Boolean = False

    ''' <summary>
    ''' The Object-typed optional parameters let a caller pass text or Booleans at any position
    ''' after the fourth. A Nothing argument is neither String nor Boolean, so it leaves the
    ''' matching setting at its default.
    ''' </summary>
    Public Sub New(ByVal psTableName As String, ByVal psDescription As String, _
                   Optional ByVal pClassType As eClassType = eClassType.Normal, _
                   Optional ByVal pCollectionOrItem As eCollectionOrItem = eCollectionOrItem.Collection, _
                   Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, _
                   Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing, _
                   Optional ByVal p9 As Object = Nothing, Optional ByVal p10 As Object = Nothing, _
                   Optional ByVal p11 As Object = Nothing, Optional ByVal p12 As Object = Nothing, _
                   Optional ByVal p13 As Object = Nothing, Optional ByVal p14 As Object = Nothing)
      MyBase.New()
      ' If(x, String.Empty) turns a Nothing argument into an empty string, so TableName and
      ' Description never return Nothing after this constructor.
      _TableName = If(psTableName, String.Empty)
      _Description = If(psDescription, String.Empty)
      _ClassType = pClassType
      _CollectionOrItem = pCollectionOrItem

      ' The order p5 through p14 is what makes liIndex + SlotExcludeAudit equal the argument's
      ' position. Reordering this array would shift every Boolean to the wrong setting.
      Dim loSettings() As Object = New Object() {p5, p6, p7, p8, p9, p10, p11, p12, p13, p14}
      ' Counts text arguments seen so far, regardless of position. The first fills
      ' SingleClassName, and every later one overwrites CollectionClassName, so with three text
      ' arguments the third one wins.
      Dim liNamesSet As Integer = 0
      For liIndex As Integer = 0 To loSettings.Length - 1
        ' Worked example: p7 sits at index 2, and 2 + 5 gives slot 7, which is
        ' SlotSingleClassName.
        Dim liSlot As Integer = liIndex + SlotExcludeAudit
        Dim loValue As Object = loSettings(liIndex)
        ' The text branch ignores liSlot. Text passed at p5, where ExcludeAudit would go, still
        ' becomes SingleClassName.
        If TypeOf loValue Is String Then
          If liNamesSet = 0 Then
            _SingleClassName = CStr(loValue)
          Else
            _CollectionClassName = CStr(loValue)
          End If
          liNamesSet += 1
        ElseIf TypeOf loValue Is Boolean Then
          ' Worked example: for (…, False, False, True), p7 is True at slot 7, so it sets
          ' HasGlobalPointer. A Boolean at p8 or p9 also sets HasGlobalPointer, and when several
          ' do, the last one read wins.
          If liSlot = SlotSingleClassName OrElse liSlot = SlotCollectionClassName Then liSlot = SlotHasGlobalPointer
          ' Only the five listed slots change a field. Booleans at p12 to p14, and values of any
          ' other type (such as an Integer), are skipped without error.
          Select Case liSlot
            Case SlotExcludeAudit : _ExcludeAudit = CBool(loValue)
            Case SlotExcludeModify : _ExcludeModify = CBool(loValue)
            Case SlotHasGlobalPointer : _HasGlobalPointer = CBool(loValue)
            Case SlotIsAdminClass : _IsAdminClass = CBool(loValue)
            Case SlotIsSettingsClass : _IsSettingsClass = CBool(loValue)
          End Select
        End If
      Next
    End Sub

    ''' <summary>For the all-named form (gcTableName:=..., Description:=...).</summary>
    Public Sub New()
      ' Every field keeps its starting value. In this form the table name can only come from the
      ' named setting gcTableName, because TableName has no setter.
      MyBase.New()
    End Sub

    ''' <summary>Name of the database table (tblXxx).</summary>
    Public ReadOnly Property TableName() As String
      Get
        ' Reads the same field that gcTableName writes, so both names always agree.
        Return _TableName
      End Get
    End Property

    ''' <summary>TableName, under the name of the all-named form.</summary>
    Public Property gcTableName() As String
      Get
        Return _TableName
      End Get
      Set(ByVal value As String)
        ' Treats Nothing the same way the constructor does, keeping TableName non-null after a
        ' named setting.
        _TableName = If(value, String.Empty)
      End Set
    End Property

    Public Property Description() As String
      Get
        Return _Description
      End Get
      Set(ByVal value As String)
        ' Nothing becomes an empty string here as well, matching the constructor.
        _Description = If(value, String.Empty)
      End Set
    End Property

    Public Property ClassType() As eClassType
      Get
        Return _ClassType
      End Get
      Set(ByVal value As eClassType)
        _ClassType = value
      End Set
    End Property

    ''' <summary>
    ''' Shares its field with CollectionOrItemClass, so setting either name changes both, and naming
    ''' both in one attribute keeps only one value.
    ''' </summary>
    Public Property CollectionOrItem() As eCollectionOrItem
      Get
        Return _CollectionOrItem
      End Get
      Set(ByVal value As eCollectionOrItem)
        _CollectionOrItem = value
      End Set
    End Property

    ''' <summary>CollectionOrItem, under the other name some classes use.</summary>
    Public Property CollectionOrItemClass() As eCollectionOrItem
      Get
        ' Reads the field the constructor's fourth argument fills.
        Return _CollectionOrItem
      End Get
      Set(ByVal value As eCollectionOrItem)
        _CollectionOrItem = value
      End Set
    End Property

    ''' <summary>True: saves of this table write no tblAudit record.</summary>
    Public Property ExcludeAudit() As Boolean
      Get
        Return _ExcludeAudit
      End Get
      Set(ByVal value As Boolean)
        ' Named settings are applied after the constructor has run. A named ExcludeAudit therefore
        ' replaces a Boolean given at p5.
        _ExcludeAudit = value
      End Set
    End Property

    ''' <summary>True: saves do not stamp ModifyByUserID and ModifyDate.</summary>
    Public Property ExcludeModify() As Boolean
      Get
        Return _ExcludeModify
      End Get
      Set(ByVal value As Boolean)
        _ExcludeModify = value
      End Set
    End Property

    ''' <summary>Name of the class that holds one row of the table.</summary>
    Public Property SingleClassName() As String
      Get
        ' Returns the text placed by the constructor's first text argument, unless a named setting
        ' has replaced it.
        Return _SingleClassName
      End Get
      Set(ByVal value As String)
        ' Unlike gcTableName and Description, this setter stores Nothing as given rather than
        ' turning it into an empty string.
        _SingleClassName = value
      End Set
    End Property

    ''' <summary>Name of the class that holds a collection of rows of the table.</summary>
    Public Property CollectionClassName() As String
      Get
        Return _CollectionClassName
      End Get
      Set(ByVal value As String)
        ' A named setting here replaces whatever the constructor's second or later text argument
        ' stored.
        _CollectionClassName = value
      End Set
    End Property

    ''' <summary>True when the class carries a GlobalClass pointer.</summary>
    Public Property HasGlobalPointer() As Boolean
      Get
        Return _HasGlobalPointer
      End Get
      Set(ByVal value As Boolean)
        ' A named setting here replaces any value from a Boolean the constructor moved to slot 9.
        _HasGlobalPointer = value
      End Set
    End Property

    Public Property IsAdminClass() As Boolean
      Get
        Return _IsAdminClass
      End Get
      Set(ByVal value As Boolean)
        ' A named setting here replaces a Boolean given at p10.
        _IsAdminClass = value
      End Set
    End Property

    Public Property IsSettingsClass() As Boolean
      Get
        Return _IsSettingsClass
      End Get
      Set(ByVal value As Boolean)
        ' A named setting here replaces a Boolean given at p11.
        _IsSettingsClass = value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' The same attribute under its suffixed name (&lt;FENRIZATableInfoAttribute(...)&gt;). VB resolves
  ''' &lt;FENRIZATableInfo(...)&gt; to this class as well; lookups by GetType(FENRIZATableInfo) find it.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=True)> _
  Public NotInheritable Class FENRIZATableInfoAttribute
    Inherits FENRIZATableInfo

    ''' <summary>
    ''' VB does not inherit constructors, so the suffixed class repeats both forms. This one serves
    ''' the all-named form.
    ''' </summary>
    Public Sub New()
      MyBase.New()
    End Sub

    Public Sub New(ByVal psTableName As String, ByVal psDescription As String, _
                   Optional ByVal pClassType As eClassType = eClassType.Normal, _
                   Optional ByVal pCollectionOrItem As eCollectionOrItem = eCollectionOrItem.Collection, _
                   Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, _
                   Optional ByVal p7 As Object = Nothing, Optional ByVal p8 As Object = Nothing, _
                   Optional ByVal p9 As Object = Nothing, Optional ByVal p10 As Object = Nothing, _
                   Optional ByVal p11 As Object = Nothing, Optional ByVal p12 As Object = Nothing, _
                   Optional ByVal p13 As Object = Nothing, Optional ByVal p14 As Object = Nothing)
      ' Passes every argument through unchanged, so the suffixed name decodes positional settings
      ' exactly as FENRIZATableInfo does.
      MyBase.New(psTableName, psDescription, pClassType, pCollectionOrItem, p5, p6, p7, p8, p9, p10, p11, p12, p13, p14)
    End Sub

  End Class

End Namespace
