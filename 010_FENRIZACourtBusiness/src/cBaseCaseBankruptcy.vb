' Holds one row of the case bankruptcy table as typed fields, each exposed through a property
' whose DBColumn attribute maps it to a column. Every column setter acts only on a real change: it
' reports the old and new values through ValueChanged, stores the new value, then raises that
' field's Changed event unless dirty tracking is suppressed. The constructors keep a global
' context or database object only when it differs from the CourtDataLayer shared one. They then
' call Init, which marks the row as having no child table. The class is MustInherit, so it is only
' used through a subclass.
Option Explicit On
Option Strict On

Imports FENRIZA.SharedRemoting

''' <summary>
''' Stores case bankruptcy information. - Individual Row Class for the tblCaseBankruptcy Table
''' </summary>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseBankruptcy", "Stores case bankruptcy information.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Item, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseBankruptcy", CollectionClassName:="cCaseBankruptcies", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Stores case bankruptcy information. - Individual Row Class for the tblCaseBankruptcy Table")> _
Public MustInherit Class cBaseCaseBankruptcy
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Property Variables"
    ''' <summary>
    ''' Courts Specific Global Class, should always be populated!
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field read by both ID and CaseBankruptcyID; it stays 0 until a load or a setter
    ''' assigns it.
    ''' </summary>
    Protected _CaseBankruptcyID As Integer = 0
    Protected _CaseID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Date fields start at Date.MinValue, and the setters compare against it. So assigning
    ''' Date.MinValue to a fresh object calls no ValueChanged and raises no event.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _BankruptcyFileDate As Date = Date.MinValue
    Protected _BankruptcyReliefOfStayDate As Date = Date.MinValue
#End Region

#Region "Class Properties"

    ''' <summary>
    ''' Courts Specific Global Class, should always be populated!
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A non-null field means the constructor received a global context other than the
            ' shared one.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            ' This fallback runs whenever _GlobalClass is Nothing: after the parameterless
            ' constructor, when the shared global was passed in, or after Dispose. The result is
            ' read fresh from GlobalsShared on each call.
            Return CourtDataLayer.GlobalsShared()
        End Get
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' Each of these events is raised only by its own property setter, and only when the value
    ''' really changes while _bSuppressDirty is False.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CaseBankruptcyID"" property changes.")> Public Event CaseBankruptcyIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""BankruptcyFileDate"" property changes.")> Public Event BankruptcyFileDateChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""BankruptcyReliefOfStayDate"" property changes.")> Public Event BankruptcyReliefOfStayDateChanged As EventHandler

#End Region

#Region "Constructors"

  ''' <summary>
  ''' Builds an item bound to a given database and global context; either argument may be Nothing.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

    ' The base constructor receives pDB before the override check below runs.
    MyBase.New(pDB)

    ' Keeping the field Nothing for the shared global means GlobalClass keeps following
    ' GlobalsShared rather than holding a fixed copy of the reference.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared() Then _GlobalClass = pGlobal
    ' _DB_ is overwritten only for a non-null database that is not the shared one. Passing Nothing
    ' or the shared database leaves _DB_ as the base constructor set it.
    If pDB IsNot (CourtDataLayer.DataBaseShared) AndAlso pDB IsNot Nothing Then _DB_ = pDB

    ' Init runs after the global and database are settled.
    Init()

  End Sub

  ''' <summary>
  ''' Takes no database or global, so GlobalClass returns the shared global and _DB_ is left to the
  ''' implicit base constructor.
  ''' </summary>
  Public Sub New()
    ' Both constructors end in Init, so every instance gets _HasChildTable set to False.
    Init()
  End Sub

#End Region

#Region "Custom Methods"

  ''' <summary>
  ''' Runs the base Init first and then sets _HasChildTable. Because of this order, the False value
  ''' wins over anything the base Init assigns to it.
  ''' </summary>
  Public Overrides Sub Init()
  MyBase.Init()
  _HasChildTable=False

  End Sub

#End Region

#Region "Base Relationships"

  '''<summary>
  '''Parent Type Collection, if Available
  '''</summary>
  <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentCaseBankruptcies() As cCaseBankruptcies
    Get
      ' DirectCast returns Nothing when ParentCollection is Nothing. It throws
      ' InvalidCastException when ParentCollection is a collection of another type.
      Return DirectCast(ParentCollection, cCaseBankruptcies)
    End Get
  End Property

#End Region

#Region "Properties"

  ''' <summary>
  ''' Shares _CaseBankruptcyID with CaseBankruptcyID, but its setter skips ValueChanged and the
  ''' change event.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _CaseBankruptcyID
    End Get
    Set(ByVal Value As Integer)
      ' Writes straight to the field, so no change is reported or raised.
      _CaseBankruptcyID = Value
    End Set
  End Property
  ''' <summary>
  ''' The primary key for the CaseBankruptcy record.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="The primary key for the CaseBankruptcy record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBankruptcyID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The primary key for the CaseBankruptcy record.")> Public Overridable Property CaseBankruptcyID() As Integer
    Get
      Return _CaseBankruptcyID
    End Get
    Set(ByVal Value As Integer)
      ' Equality guard: setting 7 over 7 does nothing, while setting 9 over 7 continues into the
      ' change steps.
      If _CaseBankruptcyID <> Value Then
        ' Called before the field is overwritten, so it receives the old value. For the 7 to 9
        ' case above, it gets ValueChanged("CaseBankruptcyID", 7, 9).
        ValueChanged("CaseBankruptcyID", _CaseBankruptcyID, Value)
        _CaseBankruptcyID = Value
        ' Raised after the assignment, so handlers reading the property see the new value. With
        ' _bSuppressDirty True, the value and ValueChanged still happen but no event fires.
        If _bSuppressDirty = False Then RaiseEvent CaseBankruptcyIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The foreign key to the associated tblCase record.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The foreign key to the associated tblCase record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The foreign key to the associated tblCase record.")> Public Overridable Property CaseID() As Integer
    Get
      Return _CaseID
    End Get
    Set(ByVal Value As Integer)
      ' Same guard as the key: re-assigning the same CaseID skips ValueChanged and the event.
      If _CaseID <> Value Then
        ' Old CaseID goes to ValueChanged before the field changes; for example, 12 to 15 reports
        ' ("CaseID", 12, 15).
        ValueChanged("CaseID", _CaseID, Value)
        _CaseID = Value
        If _bSuppressDirty = False Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The userID that created the record.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The userID that created the record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The userID that created the record.")> Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The date/time the record was created.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time the record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time the record was created.")> Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      ' Date inequality compares the full date and time. A value that differs only in its time
      ' part still counts as a change.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The userID that last modified the record.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="The userID that last modified the record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The userID that last modified the record.")> Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Same compare, report, assign, raise sequence as the other columns, keyed on the
      ' ModifyByUserID column name.
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The date/time the record was last modified.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time the record was last modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time the record was last modified.")> Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The date this bankruptcy was filed.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date this bankruptcy was filed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="BankruptcyFileDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date this bankruptcy was filed.")> Public Overridable Property BankruptcyFileDate() As Date
    Get
      Return _BankruptcyFileDate
    End Get
    Set(ByVal Value As Date)
      ' A file date moving from Date.MinValue to a real date is a change, so ValueChanged receives
      ' Date.MinValue as the old value.
      If _BankruptcyFileDate <> Value Then
        ValueChanged("BankruptcyFileDate", _BankruptcyFileDate, Value)
        _BankruptcyFileDate = Value
        If _bSuppressDirty = False Then RaiseEvent BankruptcyFileDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The Obsolete attribute makes the compiler warn wherever this property is used. At run time it
  ''' behaves like the other date columns.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="BankruptcyReliefOfStayDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Public Overridable Property BankruptcyReliefOfStayDate() As Date
    Get
      Return _BankruptcyReliefOfStayDate
    End Get
    Set(ByVal Value As Date)
      ' Same guard as the other date fields, so re-assigning an identical relief date raises
      ' nothing.
      If _BankruptcyReliefOfStayDate <> Value Then
        ValueChanged("BankruptcyReliefOfStayDate", _BankruptcyReliefOfStayDate, Value)
        _BankruptcyReliefOfStayDate = Value
        If _bSuppressDirty = False Then RaiseEvent BankruptcyReliefOfStayDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property
#End Region

#Region "Dispose"

  ''' <summary>
  ''' Dispose calls the base first, then releases this class's own reference.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    ' The base Dispose runs before the global reference is cleared.
    MyBase.Dispose(disposing)

    ' Once this is cleared, GlobalClass returns the shared global instead of the instance-specific
    ' one.
    _GlobalClass = Nothing


  End Sub

#End Region

End Class
