Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Data.SqlClient


''' <summary>
''' These attributes name the table and the cBondTypeFee and cBondTypeFees classes as strings.
''' Renaming either class means updating the names here as well.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblBondTypeFee", "Holds relationships between BondTypes and Fees.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondTypeFee", CollectionClassName:="cBondTypeFees", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Holds relationships between BondTypes and Fees. - Individual Row Class for the tblBondTypeFee Table")> _
Public MustInherit Class cBaseBondTypeFee
  Inherits FENRIZABaseClassItem

#Region "BondTypeFee Class"
  ' *************************************************************************
  ' ***          The following code block is dependant on the            ***
  ' ***              options specified when this Namespace               ***
  ' ***            was added to the FENRIZA_Schema.mdb database              ***
  ' ***       and processed by the FENRIZA .NET Auto Code Generator.         ***
  ' *************************************************************************
#Region "Class Variables"
  ' Private class variables
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' A new instance holds 0 until a value is assigned. Setting 0 again raises nothing because the
  ''' setters act only on a change.
  ''' </summary>
  Protected _BondTypeFeeID As Integer = 0
  Protected _BondTypeID As Integer = 0
  Protected _SourceTableID As Integer = 0
  ''' <summary>
  ''' This starts as String.Empty rather than Nothing, so the setter's comparison and Trim always
  ''' work against a string.
  ''' </summary>
  Protected _SourceTableName As String = String.Empty
  Protected _RecordType As Int16 = 0
  Protected _ConditionalCompare As String = String.Empty
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' DateTime.MinValue lies below the earliest value a SQL Server datetime column can hold, so
  ''' this default cannot be written to that column unchanged.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region
#Region "Class Initialization and Properites"

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass Is Nothing Then
        ' With no instance-specific global, the shared one is returned.
        Return GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property
  ''' -----------------------------------------------------------------------------
  ''' Procedure:      New
  ''' Description:    The class constructor.
  ''' -----------------------------------------------------------------------------
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' An instance-specific global is stored only when it differs from the shared one. Leaving
    ' _GlobalClass as Nothing keeps GlobalClass reading GlobalsShared, so this instance follows
    ' the shared global if that is replaced later.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' This mirrors the global rule: passing the shared database or Nothing leaves _DB_ as the
    ' base constructor left it.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after the global and database have been chosen. Because Init is overridable,
    ' cBondTypeFee.Init runs here, before any constructor body of the derived class.
    Init()
  End Sub

  ''' <summary>
  ''' This constructor stores no global or database of its own, so GlobalClass returns
  ''' GlobalsShared.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub
  ''' -----------------------------------------------------------------------------
  ''' Procedure:      Init
  ''' Description:    The class initializer
  ''' -----------------------------------------------------------------------------
  Public Overrides Sub Init()
    MyBase.Init()
    ' This is set after MyBase.Init so the base initializer cannot overwrite it.
    _HasChildTable = False
  End Sub

  ''' -----------------------------------------------------------------------------
  ''' Property:           ParentBondTypeFees
  ''' Description:        Class Property to get a reference to the BondTypeFees Collection that
  '''                     this class is a member.
  ''' -----------------------------------------------------------------------------
  <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentBondTypeFees() As cBondTypeFees
      Get
          ' Returns Nothing when there is no parent collection. CType throws
          ' InvalidCastException when the parent is some other collection type.
          Return CType(ParentCollection, cBondTypeFees)
      End Get
  End Property
  ''' <summary>
  ''' Class Property: ID
  ''' Description:     Primary Key Field
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _BondTypeFeeID
    End Get
    Set(ByVal Value As Integer)
      ' This setter writes the key without calling ValueChanged or raising BondTypeFeeIDChanged.
      ' A key change made through ID is therefore neither recorded nor announced; use
      ' BondTypeFeeID when the change must be seen.
      _BondTypeFeeID = Value
    End Set
  End Property

#End Region
#Region "Class Events"
  ''' <summary>
      ''' Description:        Event fired when the value in the "BondTypeFeeID" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""BondTypeFeeID"" property changes.")> _
  Public Event BondTypeFeeIDChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "BondTypeID" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""BondTypeID"" property changes.")> _
  Public Event BondTypeIDChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "SourceTableID" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""SourceTableID"" property changes.")> _
  Public Event SourceTableIDChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "SourceTableName" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""SourceTableName"" property changes.")> _
  Public Event SourceTableNameChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "RecordType" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""RecordType"" property changes.")> _
  Public Event RecordTypeChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "ConditionalCompare" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""ConditionalCompare"" property changes.")> _
  Public Event ConditionalCompareChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "CreateByUserID" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "CreateDate" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "ModifyByUserID" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler
  ''' <summary>
      ''' Description:        Event fired when the value in the "ModifyDate" property changes.
      ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler
#End Region
#Region "Class Public Properties"
  ''' <summary>
      ''' Description:        Primary Key for the BondTypeFee Table
      ''' <Field Type="Integer" DBColumn="BondTypeFeeID" Sortable="True" Format="Integer" Browsable="False" MaxLength="4" DefaultValue="" HelpLink="" PrimaryKey="True" Required="True" Indexed="True" Unique="True" AllowNull="False" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="Primary Key for the BondTypeFee Table"></Field>
      ''' </summary>
  <DBColumn(False, DbType.Int32, _
  PrimaryKey:=True, _
  Description:="Primary Key for the BondTypeFee Table", _
  MaxLength:=4, _
  DefaultValue:="", _
  NativeType:="int", _
  OBTS:=False, _
  ColumnName:="BondTypeFeeID"), _
  Category("Database Fields"), _
  Description("Primary Key for the BondTypeFee Table")> _
  Public Overridable Property BondTypeFeeID() As Integer
    Get
      Return _BondTypeFeeID
    End Get
    Set(ByVal Value As Integer)
      ' Assigning the value already held is a no-op: there is no ValueChanged call and no event.
      ' The other field setters follow the same order of compare, record, assign, then notify.
      If _BondTypeFeeID <> Value Then
        ' ValueChanged must receive the old value before the field is overwritten; if these two
        ' lines were swapped it would get the new value twice. It runs even while
        ' _bSuppressDirty is set, because only the event below is held back.
        ValueChanged("BondTypeFeeID", _BondTypeFeeID, Value)
        _BondTypeFeeID = Value
        ' Listeners are told only after the field holds the new value, so a handler that reads
        ' the property sees the new value.
        If Not _bSuppressDirty Then
          RaiseEvent BondTypeFeeIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
      ''' Description:        The ID of this BondTypeFee's parent BondType
      ''' <Field Type="Integer" DBColumn="BondTypeID" Sortable="True" Format="Integer" Browsable="False" MaxLength="4" DefaultValue="" HelpLink="tblBondType.xml" PrimaryKey="False" Required="True" Indexed="True" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="The ID of this BondTypeFee's parent BondType"></Field>
      ''' <Relationship Type="ManyToOne" ForeignKey="BondTypeID" PrimaryKey="BondTypeID" AssociatedTable="tblBondType" AssociationClass="cBondType" Cascade="False" FetchType="Join" UpdateKeys="False" UpdateValues="True" UpdateTable="tblBondTypeFee" UpdateClass="cBondTypeFee"></Relationship>
      ''' <Relationship Type="Initialize" Initialize="True" Variable="_BondTypeID"></Relationship>
      ''' </summary>
  <DBColumn(True, DbType.Int32, _
  PrimaryKey:=False, _
  Description:="The ID of this BondTypeFee's parent BondType", _
  MaxLength:=4, _
  DefaultValue:="", _
  NativeType:="int", _
  OBTS:=False, _
  ColumnName:="BondTypeID"), _
  Category("Database Fields"), _
  Description("The ID of this BondTypeFee's parent BondType")> _
  Public Overridable Property BondTypeID() As Integer
    Get
      Return _BondTypeID
    End Get
    Set(ByVal Value As Integer)
      If _BondTypeID <> Value Then
        ValueChanged("BondTypeID", _BondTypeID, Value)
        _BondTypeID = Value
        If Not _bSuppressDirty Then
          RaiseEvent BondTypeIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
      ''' Description:        The ID of this BondTypeFee's parent Fee
      ''' <Field Type="Integer" DBColumn="SourceTableID" Sortable="True" Format="Integer" Browsable="False" MaxLength="4" DefaultValue="" HelpLink="tblFee.xml" PrimaryKey="False" Required="True" Indexed="True" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="The ID of this BondTypeFee's parent Fee"></Field>
      ''' <Relationship Type="ManyToOne" ForeignKey="SourceTableID" PrimaryKey="SourceTableID" AssociatedTable="tblFee" AssociationClass="cFee" Cascade="False" FetchType="Join" UpdateKeys="False" UpdateValues="True" UpdateTable="tblBondTypeFee" UpdateClass="cBondTypeFee"></Relationship>
      ''' <Relationship Type="Initialize" Initialize="True" Variable="_SourceTableID"></Relationship>
      ''' </summary>
  <DBColumn(True, DbType.Int32, _
  PrimaryKey:=False, _
  Description:="The ID of this BondTypeFee's parent Fee", _
  MaxLength:=4, _
  DefaultValue:="", _
  NativeType:="int", _
  OBTS:=False, _
  ColumnName:="SourceTableID"), _
  Category("Database Fields"), _
  Description("The ID of this BondTypeFee's parent Fee")> _
  Public Overridable Property SourceTableID() As Integer
    Get
      Return _SourceTableID
    End Get
    Set(ByVal Value As Integer)
      If _SourceTableID <> Value Then
        ValueChanged("SourceTableID", _SourceTableID, Value)
        _SourceTableID = Value
        If Not _bSuppressDirty Then
          RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
      ''' Description:        NO FIELD DESCRIPTION IN DATABASE
      ''' <Field Type="String" DBColumn="SourceTableName" Sortable="True" Format="String" Browsable="False" MaxLength="50" DefaultValue="" HelpLink="" PrimaryKey="False" Required="False" Indexed="False" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="NO FIELD DESCRIPTION IN DATABASE"></Field>
      ''' </summary>
  <DBColumn(True, DbType.AnsiString, _
  PrimaryKey:=False, _
  Description:="", _
  MaxLength:=50, _
  DefaultValue:="", _
  NativeType:="varchar", _
  OBTS:=False, _
  ColumnName:="SourceTableName"), _
  Category("Database Fields"), _
  Description("NO FIELD DESCRIPTION IN DATABASE"), _
  Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property SourceTableName() As String
    Get
      Return _SourceTableName
    End Get
    Set(ByVal Value As String)
      ' VB string equality treats Nothing as equal to an empty string. Assigning Nothing to an
      ' empty field does nothing; assigning it to a non-empty field reaches Value.Length and
      ' throws NullReferenceException.
      If Not _SourceTableName = Value Then
        ' The length is checked before trimming, so surrounding spaces count toward the limit.
        ' For example, 46 letters with two spaces on each side is 50 characters and passes,
        ' while 48 letters padded the same way is 52 and throws, although only 48 would be
        ' stored. Keep the 50 in step with MaxLength in the DBColumn attribute above.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        ValueChanged("SourceTableName", _SourceTableName, Value)
        ' ValueChanged was given the untrimmed value, but the field keeps the trimmed one.
        ' Assigning " AB " stores "AB". Assigning " AB " again then differs from the field, so
        ' the change steps and the event run once more.
        _SourceTableName = Value.Trim()
        If Not _bSuppressDirty Then
          RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
      ''' Description:        Indicates the type of information that is stored in the record. (0 = NONE, 
      '''                     1 = HoldFeeID, 2 = PostFeeID, 3 = ForfeitFeeID, 4 = CheckFeeID, 5 = CheckAccountID,
      '''                     6 = PaymentTypeID,7 = DefaultOutOfCase,8 = DefaultInCase) 
      ''' 
      '''                     Also in tblLookup (LookupGroup = 'BondTypeRecordType').
      ''' <Field Type="Integer" DBColumn="RecordType" Sortable="True" Format="Integer" Browsable="False" MaxLength="2" DefaultValue="" HelpLink="" PrimaryKey="False" Required="False" Indexed="False" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="Indicates the type of information that is stored in the record. (0 = NONE, &#13;&#10; 1 = HoldFeeID, 2 = PostFeeID, 3 = ForfeitFeeID, 4 = CheckFeeID, 5 = CheckAccountID,&#13;&#10; 6 = PaymentTypeID,7 = DefaultOutOfCase,8 = DefaultInCase) &#13;&#10; &#13;&#10; Also in tblLookup (LookupGroup = 'BondTypeRecordType')."></Field>
      ''' </summary>
  <DBColumn(True, DbType.Int16, _
  PrimaryKey:=False, _
  Description:="Indicates the type of information that is stored in the record. (0 = NONE,  1 = HoldFeeID, 2 = PostFeeID, 3 = ForfeitFeeID, 4 = CheckFeeID, 5 = CheckAccountID,6 = PaymentTypeID,7 = DefaultOutOfCase,8 = DefaultInCase)  Also in tblLookup (LookupGroup = 'BondTypeRecordType').", _
  MaxLength:=2, _
  DefaultValue:="", _
  NativeType:="smallint", _
  OBTS:=False, _
  ColumnName:="RecordType"), _
  Category("Database Fields"), _
  Description("Indicates the type of information that is stored in the record. (0 = NONE,  1 = HoldFeeID, 2 = PostFeeID, 3 = ForfeitFeeID, 4 = CheckFeeID, 5 = CheckAccountID,6 = PaymentTypeID,7 = DefaultOutOfCase,8 = DefaultInCase)  Also in tblLookup (LookupGroup = 'BondTypeRecordType').")> _
  Public Overridable Property RecordType() As Int16
    Get
      Return _RecordType
    End Get
    Set(ByVal Value As Int16)
      If _RecordType <> Value Then
        ValueChanged("RecordType", _RecordType, Value)
        ' Any Int16 is accepted; nothing here limits the value to the codes 0 to 8 listed in the
        ' description.
        _RecordType = Value
        If Not _bSuppressDirty Then
          RaiseEvent RecordTypeChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
      ''' Description:        The conditions under which this record should be used (PTGFLEE).
      ''' <Field Type="String" DBColumn="ConditionalCompare" Sortable="True" Format="String" Browsable="False" MaxLength="500" DefaultValue="" HelpLink="" PrimaryKey="False" Required="False" Indexed="False" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="The conditions under which this record should be used (PTGFLEE)."></Field>
      ''' </summary>
  <DBColumn(True, DbType.AnsiString, _
  PrimaryKey:=False, _
  Description:="The conditions under which this record should be used (PTGFLEE).", _
  MaxLength:=500, _
  DefaultValue:="", _
  NativeType:="varchar", _
  OBTS:=False, _
  ColumnName:="ConditionalCompare"), _
  Category("Database Fields"), _
  Description("The conditions under which this record should be used (PTGFLEE).")> _
  Public Overridable Property ConditionalCompare() As String
    Get
      Return _ConditionalCompare
    End Get
    Set(ByVal Value As String)
      If Not _ConditionalCompare = Value Then
        ' This follows the same rules as SourceTableName, with a limit of 500 counted before the
        ' trim to match the varchar(500) column. Nothing behaves here as it does there.
        If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        ValueChanged("ConditionalCompare", _ConditionalCompare, Value)
        ' The trimmed text is stored, while ValueChanged saw the untrimmed text.
        _ConditionalCompare = Value.Trim()
        If Not _bSuppressDirty Then
          RaiseEvent ConditionalCompareChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  ''' <summary>
      ''' Description:        The user/party id that created this record
      ''' <Field Type="Integer" DBColumn="CreateByUserID" Sortable="True" Format="Integer" Browsable="False" MaxLength="4" DefaultValue="((0))" HelpLink="" PrimaryKey="False" Required="False" Indexed="False" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="The user/party id that created this record"></Field>
      ''' </summary>
  <DBColumn(True, DbType.Int32, _
  PrimaryKey:=False, _
  Description:="The user/party id that created this record", _
  MaxLength:=4, _
  DefaultValue:="((0))", _
  NativeType:="int", _
  OBTS:=False, _
  ColumnName:="CreateByUserID"), _
  Category("Database Fields"), _
  Description("The user/party id that created this record")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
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
      ''' Description:        Date and Time of Record Creation
      ''' <Field Type="Date" DBColumn="CreateDate" Sortable="True" Format="Date" Browsable="False" MaxLength="8" DefaultValue="(getdate())" HelpLink="" PrimaryKey="False" Required="False" Indexed="False" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="Date and Time of Record Creation"></Field>
      ''' </summary>
  <DBColumn(True, DbType.DateTime, _
  PrimaryKey:=False, _
  Description:="Date and Time of Record Creation", _
  MaxLength:=8, _
  DefaultValue:="(getdate())", _
  NativeType:="datetime", _
  OBTS:=False, _
  ColumnName:="CreateDate"), _
  Category("Database Fields"), _
  Description("Date and Time of Record Creation")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime inequality compares ticks only. Assigning the same moment with a different Kind
      ' is not a change and raises nothing.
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
      ''' Description:        Party ID that last modified this record.
      ''' <Field Type="Integer" DBColumn="ModifyByUserID" Sortable="True" Format="Integer" Browsable="False" MaxLength="4" DefaultValue="((0))" HelpLink="" PrimaryKey="False" Required="False" Indexed="False" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="Party ID that last modified this record."></Field>
      ''' </summary>
  <DBColumn(True, DbType.Int32, _
  PrimaryKey:=False, _
  Description:="Party ID that last modified this record.", _
  MaxLength:=4, _
  DefaultValue:="((0))", _
  NativeType:="int", _
  OBTS:=False, _
  ColumnName:="ModifyByUserID"), _
  Category("Database Fields"), _
  Description("Party ID that last modified this record.")> _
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
      ''' Description:        The last date/time this record was modified.
      ''' <Field Type="Date" DBColumn="ModifyDate" Sortable="True" Format="Date" Browsable="False" MaxLength="8" DefaultValue="(getdate())" HelpLink="" PrimaryKey="False" Required="False" Indexed="False" Unique="False" AllowNull="True" Audit="True" Calculated="False" ReadOnly="False" Lookup="False" Description="The last date/time this record was modified."></Field>
      ''' </summary>
  <DBColumn(True, DbType.DateTime, _
  PrimaryKey:=False, _
  Description:="The last date/time this record was modified.", _
  MaxLength:=8, _
  DefaultValue:="(getdate())", _
  NativeType:="datetime", _
  OBTS:=False, _
  ColumnName:="ModifyDate"), _
  Category("Database Fields"), _
  Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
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
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' The base is disposed first, then the stored global reference is dropped. After that,
    ' GlobalClass falls back to GlobalsShared.
    _GlobalClass = Nothing
  End Sub

#End Region

End Class
