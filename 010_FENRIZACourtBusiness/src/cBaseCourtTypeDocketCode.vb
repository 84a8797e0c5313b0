Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Joiner table between tblCourtType and tblDocketCode
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblCourtTypeDocketCode",
              "Joiner table between tblCourtType and tblDocketCode",
              FENRIZATableInfo.eClassType.BusinessClass,
              FENRIZATableInfo.eCollectionOrItem.Item,
              ExcludeAudit:=False, ExcludeModify:=False,
              SingleClassName:="cCourtTypeDocketCode", CollectionClassName:="cCourtTypeDocketCodes",
              IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False),
 CategoryAttribute("Foreign Parents"),
 DescriptionAttribute("Joiner table between tblCourtType and tblDocketCode - Individual Row Class for the " & _
                      "tblCourtTypeDocketCode Table")>
Public MustInherit Class cBaseCourtTypeDocketCode
  Inherits FENRIZABaseClassItem


#Region " Constructors "
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB)

    ' Only a cGlobal other than the shared instance is kept. Nothing or GlobalsShared leaves
    ' _GlobalClass empty, so GlobalClass falls back to GlobalsShared when it is read.
    If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
      _GlobalClass = pGlobal
    End If

    ' Likewise _DB_ is set only for a database other than DataBaseShared. pDB has already been
    ' passed to the base constructor in every case.
    If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
      _DB_ = pDB
    End If

    ' Init runs after the global and database fields are assigned, so an override of Init can
    ' rely on them.
    Init()

  End Sub

  ''' <summary>
  ''' With no arguments _GlobalClass stays Nothing, and GlobalClass returns GlobalsShared.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

  Public Overrides Sub Init()
    ' The base Init runs first, so the _HasChildTable value set here is the one left in place.
    MyBase.Init()
    _HasChildTable = False
  End Sub

#End Region ' Constructors


#Region " Public Properties "
  ''' <summary>
  ''' The reference to the actual object assigned to this object.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass As cGlobal
    Get
      ' A stored cGlobal takes precedence. The shared instance is used whenever the field is
      ' Nothing, including after Dispose.
      If Not _GlobalClass Is Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property

  ' Typed Parent Collection property
  ''' <summary>
  ''' Parent Type Collection, if Available
  ''' </summary>
  <Bindable(False), ListBindable(False), Browsable(False), _
   DescriptionAttribute("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCourtTypeDocketCodes() As cCourtTypeDocketCodes
    Get
      ' CType returns Nothing when ParentCollection is Nothing, and throws InvalidCastException
      ' when it holds a collection of another type.
      Return CType(ParentCollection, cCourtTypeDocketCodes)
    End Get
  End Property
#End Region ' Public Properties

#Region " Variables & Constants "


#End Region

#Region "Public Properties "
  ''' <summary>
  ''' This setter writes the key field directly, unlike CourtTypeDocketCodeID. Setting ID
  ''' therefore calls no ValueChanged and raises no CourtTypeDocketCodeIDChanged, though both
  ''' properties read and write the same field.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get 'Functions here
      Return _CourtTypeDocketCodeID
    End Get

    Set(ByVal Value As Integer) 'values here
      _CourtTypeDocketCodeID = Value
    End Set 'values here
  End Property

  ''' <summary>
  ''' Event fired when the value in the "CourtTypeDocketCodeID" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""CourtTypeDocketCodeID"" property changes."), _
  Category("Field Change Events")> _
  Public Event CourtTypeDocketCodeIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CourtTypeID" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""CourtTypeID"" property changes."), _
  Category("Field Change Events")> _
  Public Event CourtTypeIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CaseTypeID" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""CaseTypeID"" property changes."), _
  Category("Field Change Events")> _
  Public Event CaseTypeIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "DocketCodeID" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""DocketCodeID"" property changes."), _
  Category("Field Change Events")> _
  Public Event DocketCodeIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "AvailableForEFile" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""AvailableForEFile"" property changes."), _
  Category("Field Change Events")> _
  Public Event AvailableForEFileChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "RequiredForNewEFile" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""RequiredForNewEFile"" property changes."), _
  Category("Field Change Events")> _
  Public Event RequiredForNewEFileChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "EFileDescription" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""EFileDescription"" property changes."), _
  Category("Field Change Events")> _
  Public Event EFileDescriptionChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CreateByUserID" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
  Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CreateDate" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""CreateDate"" property changes."), _
  Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ModifyByUserID" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
  Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ModifyDate" property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
  Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler

  '
  ' Field:  CourtTypeDocketCodeID
  '   Comments:  Primary Key
  '   Type:  int
  '   Size:  4
  Protected _CourtTypeDocketCodeID As Integer = 0
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeDocketCodeID"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Primary Key")> _
  Public Overridable Property CourtTypeDocketCodeID() As Integer
    Get 'Functions here
      Return _CourtTypeDocketCodeID
    End Get
    Set(ByVal Value As Integer) 'values here

      'This was a field of type int
      If _CourtTypeDocketCodeID <> Value Then
        ' ValueChanged runs before the field is updated and receives the old value, then the new
        ' one. Assigning a value equal to the current one never reaches ValueChanged or the
        ' event.
        ValueChanged("CourtTypeDocketCodeID", _CourtTypeDocketCodeID, Value)
        _CourtTypeDocketCodeID = Value
        ' _bSuppressDirty stops only the event. ValueChanged and the assignment have already run
        ' by this point. Every field setter below keeps the same order.
        If _bSuppressDirty Then Exit Property
        RaiseEvent CourtTypeDocketCodeIDChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  CourtTypeID
  '   Comments:  CourtTypeId from tblCourtType
  '   Type:  int
  '   Size:  4
  Protected _CourtTypeID As Integer = 0
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeId from tblCourtType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("CourtTypeId from tblCourtType")> _
  Public Overridable Property CourtTypeID() As Integer
    Get 'Functions here
      Return _CourtTypeID
    End Get
    Set(ByVal Value As Integer) 'values here

      'This was a field of type int
      If _CourtTypeID <> Value Then
        ValueChanged("CourtTypeID", _CourtTypeID, Value)
        _CourtTypeID = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  CaseTypeID
  '   Comments:  CaseTypeId from tblCaseType
  '   Type:  int
  '   Size:  4
  Protected _CaseTypeID As Integer = 0
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeId from tblCaseType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("CaseTypeId from tblCaseType")> _
  Public Overridable Property CaseTypeID() As Integer
    Get 'Functions here
      Return _CaseTypeID
    End Get
    Set(ByVal Value As Integer) 'values here

      'This was a field of type int
      If _CaseTypeID <> Value Then
        ValueChanged("CaseTypeID", _CaseTypeID, Value)
        _CaseTypeID = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  DocketCodeID
  '   Comments:  DocTypeId from tblDocType
  '   Type:  int
  '   Size:  4
  Protected _DocketCodeID As Integer = 0
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="DocTypeId from tblDocType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("DocTypeId from tblDocType")> _
  Public Overridable Property DocketCodeID() As Integer
    Get 'Functions here
      Return _DocketCodeID
    End Get
    Set(ByVal Value As Integer) 'values here

      'This was a field of type int
      If _DocketCodeID <> Value Then
        ValueChanged("DocketCodeID", _DocketCodeID, Value)
        _DocketCodeID = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  AvailableForEFile
  '   Comments:  Docket Code is Available for eFilings
  '   Type:  bit
  '   Size:  1
  Protected _AvailableForEFile As Boolean = False
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Docket Code is Available for eFilings", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AvailableForEFile"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Docket Code is Available for eFilings")> _
  Public Overridable Property AvailableForEFile() As Boolean
    Get 'Functions here
      Return _AvailableForEFile
    End Get
    Set(ByVal Value As Boolean) 'values here

      'This was a field of type bit
      If _AvailableForEFile <> Value Then
        ValueChanged("AvailableForEFile", _AvailableForEFile, Value)
        _AvailableForEFile = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent AvailableForEFileChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  RequiredForNewEFile
  '   Comments:  Docket Code is Required for a new eFiled Case
  '   Type:  bit
  '   Size:  1
  Protected _RequiredForNewEFile As Boolean = False
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Docket Code is Required for a new eFiled Case", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequiredForNewEFile"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Docket Code is Required for a new eFiled Case")> _
  Public Overridable Property RequiredForNewEFile() As Boolean
    Get 'Functions here
      Return _RequiredForNewEFile
    End Get
    Set(ByVal Value As Boolean) 'values here

      'This was a field of type bit
      If _RequiredForNewEFile <> Value Then
        ValueChanged("RequiredForNewEFile", _RequiredForNewEFile, Value)
        _RequiredForNewEFile = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent RequiredForNewEFileChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  EFileDescription
  '   Comments:  The common user description (i.e. CIVIL COVER SHEET or COMPLAINT) that will app
  'ear in the drop down for the web user to understand what it is. 
  '   Type:  varchar
  '   Size:  -1
  Protected _EFileDescription As String = ""
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The common user description (i.e. CIVIL COVER SHEET or COMPLAINT) that will " & _
      "appear in the drop down for the web user to understand what it is. ", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EFileDescription"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The common user description (i.e. CIVIL COVER SHEET or COMPLAINT) that will " & _
      "appear in the drop down for the web user to understand what it is. ")> _
  Public Overridable Property EFileDescription() As String
    Get 'Functions here
      Return _EFileDescription
    End Get
    Set(ByVal Value As String) 'values here

      'This was a field of type varchar
      If _EFileDescription <> Value Then
        ValueChanged("EFileDescription", _EFileDescription, Value)
        ' The stored text is trimmed, but the comparison above and ValueChanged both see the
        ' untrimmed Value. So setting "X " over a stored "X" counts as a change and reports "X "
        ' as the new value, while "X" is what is kept. Value must not be Nothing when it differs
        ' from the stored text, because Trim is called on it. Nothing against an empty stored
        ' text compares equal in Visual Basic and skips the whole block.
        _EFileDescription = Value.Trim
        If _bSuppressDirty Then Exit Property
        RaiseEvent EFileDescriptionChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  CreateByUserID
  '   Comments:  Party ID that created this record
  '   Type:  int
  '   Size:  4
  '   Default:  ((0))
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' The field initializer 0 matches the column default ((0)), so a new record holds the same
  ''' creator ID in memory as the database would supply.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Party ID that created this record")> _
  Public Overridable Property CreateByUserID() As Integer
    Get 'Functions here
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer) 'values here

      'This was a field of type int
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  CreateDate
  '   Comments:  The date/time this record was created.
  '   Type:  datetime
  '   Size:  8
  '   Default:  (getdate())
  Protected _CreateDate As Date = CDate(Nothing)
  ''' <summary>
  ''' The field starts as CDate(Nothing), which is Date.MinValue, not the getdate() column
  ''' default. An unsaved record therefore shows Date.MinValue here until a value is assigned or
  ''' loaded.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As Date
    Get 'Functions here
      Return _CreateDate
    End Get
    Set(ByVal Value As Date) 'values here

      'This was a field of type datetime
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  ModifyByUserID
  '   Comments:  Party ID that last modified this record.
  '   Type:  int
  '   Size:  4
  '   Default:  ((0))
  Protected _ModifyByUserID As Integer = 0
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get 'Functions here
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer) 'values here

      'This was a field of type int
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

  '
  ' Field:  ModifyDate
  '   Comments:  The last date/time this record was modified.
  '   Type:  datetime
  '   Size:  8
  '   Default:  (getdate())
  Protected _ModifyDate As Date = CDate(Nothing)
  ''' <summary>
  ''' As with CreateDate, the in-memory default is Date.MinValue; getdate() applies only on the
  ''' database side.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As Date
    Get 'Functions here
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date) 'values here

      'This was a field of type datetime
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If _bSuppressDirty Then Exit Property
        RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If

    End Set 'values here
  End Property

#End Region


  ''' <summary>
  ''' Dispose of object resources.
  ''' </summary>
  ''' <param name="disposing"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Dispose(disposing As Boolean)
    ' The base is disposed before _GlobalClass is cleared. Afterwards GlobalClass returns
    ' GlobalsShared rather than Nothing.
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

End Class ' cBaseCourtTypeDocketCode
