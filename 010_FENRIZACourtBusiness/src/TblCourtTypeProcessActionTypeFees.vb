' Defines the row and collection classes for tblCourtTypeProcessActionTypeFee, which links a
' CourtTypeProcessActionType to a Fee and carries an AutoAssess flag and audit columns. The
' abstract base row keeps each column in a protected field. Each column setter ignores unchanged
' values, reports the old and new value through ValueChanged, then raises that column's changed
' event unless _bSuppressDirty is set. The two-argument constructor stores the database and global
' context only when they differ from the shared defaults, so GlobalClass otherwise falls back to
' GlobalsShared. The concrete row and collection classes only forward their constructors, and Init
' runs after the base constructor to mark the row as having no child table.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' -----------------------------------------------------------------------------
''' Class:      cBaseCourtTypeProcessActionTypeFee
''' -----------------------------------------------------------------------------
<Serializable(), FENRIZATableInfo("tblCourtTypeProcessActionTypeFee", "(tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Child, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeProcessActionTypeFee", CollectionClassName:="cCourtTypeProcessActionTypeFees", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<CategoryAttribute("Foreign Parents"), _
 DescriptionAttribute("(tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeProcessActionTypeFee Table")> _
 Public MustInherit Class cBaseCourtTypeProcessActionTypeFee
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

  ''' <summary>
  ''' Holds a per-instance global context only when one other than GlobalsShared was supplied;
  ''' Nothing here means the shared context is in use, and Dispose returns the instance to that
  ''' state by clearing it.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing

  ''' <summary>
  ''' Resolved on every read: the instance field wins when set, otherwise GlobalsShared is returned.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If Me._GlobalClass IsNot Nothing Then
        Return Me._GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property

  ''' <summary>
  ''' Order matters here: the base constructor gets pDB first, then the global and database
  ''' overrides are recorded, and Init runs last so it sees the configured instance.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing Nothing or GlobalsShared leaves _GlobalClass empty, so the instance keeps following
    ' GlobalsShared through the property above.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
      Me._GlobalClass = pGlobal
    End If
    ' Same rule for the database: _DB_ is assigned only for a non-shared, non-Nothing database;
    ' otherwise whatever the base constructor set stays in place.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
      Me._DB_ = pDB
    End If
    Me.Init()
  End Sub

  ''' <summary>
  ''' Sets no database or global context, so GlobalClass resolves to GlobalsShared; the derived
  ''' parameterless constructors reach this one implicitly.
  ''' </summary>
  Public Sub New()
    Me.Init()
  End Sub

  ''' <summary>
  ''' Base Init runs before the flag is set, so after Init this row always reports _HasChildTable as
  ''' False whatever the base set.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    Me._HasChildTable = False
  End Sub

  ''' <summary>
  ''' Typed view of ParentCollection; CType yields Nothing when the row has no parent and throws
  ''' InvalidCastException if the parent is a different collection type.
  ''' </summary>
  <System.ComponentModel.Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentCourtTypeProcessActionTypeFees() As cCourtTypeProcessActionTypeFees
    Get
      Return CType(Me.ParentCollection, cCourtTypeProcessActionTypeFees)
    End Get
  End Property

  ''' <summary>
  ''' ID shares the backing field of CourtTypeProcessActionTypeFeeID but writes it directly, so
  ''' setting ID skips ValueChanged and the changed event; use the named property when the change
  ''' must be tracked.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return Me._CourtTypeProcessActionTypeFeeID
    End Get
    Set(ByVal Value As Integer)
      Me._CourtTypeProcessActionTypeFeeID = Value
    End Set
  End Property

  'Create a local variable to store this table unique primary key

  Protected _CourtTypeProcessActionTypeFeeID As Integer = 0

  ''' <summary>
  ''' Raised by the CourtTypeProcessActionTypeFeeID setter after the field is updated, with
  ''' EventArgs.Empty, so handlers read the new value from the sender.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeProcessActionTypeFeeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CourtTypeProcessActionTypeFeeIDChanged As System.EventHandler

  ''' <summary>
  ''' Gets/sets the CourtTypeProcessActionTypeFeeID.  (tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property)
  ''' </summary>
  ''' <value>master key</value>
  ''' <remarks>This is the master Key for this table, it is an Integer</remarks>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeProcessActionTypeFeeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Public Overridable Property CourtTypeProcessActionTypeFeeID() As Integer
    Get
      Return Me._CourtTypeProcessActionTypeFeeID
    End Get
    Set(ByVal Value As Integer)
      ' Setters act only on a real change: assigning 5 when the field already holds 5 calls
      ' nothing and raises nothing.
      If Me._CourtTypeProcessActionTypeFeeID <> Value Then
        ' ValueChanged runs before the field is overwritten so it receives the old value; changing
        ' 0 to 42 passes ("CourtTypeProcessActionTypeFeeID", 0, 42), whereas swapping these lines
        ' would report 42 as both old and new.
        Me.ValueChanged("CourtTypeProcessActionTypeFeeID", Me._CourtTypeProcessActionTypeFeeID, Value)
        Me._CourtTypeProcessActionTypeFeeID = Value
        ' _bSuppressDirty only silences the event; ValueChanged above has already run regardless
        ' of the flag.
        If Me._bSuppressDirty = False Then
          RaiseEvent CourtTypeProcessActionTypeFeeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  'Create a local variable to store this table's foreign key(s)

  Protected _CourtTypeProcessActionTypeID As Integer = 0
  ''' <summary>
  ''' Both foreign keys start at 0 until loaded or assigned.
  ''' </summary>
  Protected _FeeID As Integer = 0

  <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeProcessActionTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CourtTypeProcessActionTypeIDChanged As System.EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""FeeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event FeeIDChanged As System.EventHandler

  ''' <summary>
  '''    Links to the tblCourtTypeProcessActionType table
  ''' </summary>
  ''' <value>foreign key to the tblCourtTypeProcessActionType table</value>
  ''' <remarks>This is a foreign key to the tblCourtTypeProcessActionType table, is an Integer</remarks>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Links to CourtTypeProcessActionType table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeProcessActionTypeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Links to CourtTypeProcessActionType table")> Public Overridable Property CourtTypeProcessActionTypeID() As Integer
    Get
      Return Me._CourtTypeProcessActionTypeID
    End Get
    Set(ByVal Value As Integer)
      ' Same sequence as the primary key setter: compare, call ValueChanged with the old value,
      ' assign, then raise unless suppressed.
      If Me._CourtTypeProcessActionTypeID <> Value Then
        Me.ValueChanged("CourtTypeProcessActionTypeID", Me._CourtTypeProcessActionTypeID, Value)
        Me._CourtTypeProcessActionTypeID = Value
        If Me._bSuppressDirty = False Then
          RaiseEvent CourtTypeProcessActionTypeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  '''    Links to the tblFee table
  ''' </summary>
  ''' <value>foreign key to the tblFee table</value>
  ''' <remarks>This is a foreign key to the tblFee table, is an Integer</remarks>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Links to tblFee Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Links to tblFee Table")> Public Overridable Property FeeID() As Integer
    Get
      Return Me._FeeID
    End Get
    Set(ByVal Value As Integer)
      ' Moving from fee 3 to fee 8 reports ("FeeID", 3, 8) and then raises FeeIDChanged when
      ' events are not suppressed.
      If Me._FeeID <> Value Then
        Me.ValueChanged("FeeID", Me._FeeID, Value)
        Me._FeeID = Value
        If Me._bSuppressDirty = False Then
          RaiseEvent FeeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  'create property for each database field in the table

  Protected _AutoAssess As Boolean = False
  ''' <summary>
  ''' The user-ID fields start at 0 in memory, matching the ((0)) default recorded on their column
  ''' attributes.
  ''' </summary>
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' The date fields start at Date.MinValue in memory while their column attributes record
  ''' getdate() as the database default, so a new row reads Date.MinValue here until a value is
  ''' assigned.
  ''' </summary>
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue

  <System.ComponentModel.Description("Event fired when the value in the ""AutoAssess"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event AutoAssessChanged As System.EventHandler

  ''' <summary>
  ''' Gets/sets the AutoAssess.  Determines whether to auto assess the fee when its added
  ''' </summary>
  ''' <value>new value for AutoAssess</value>
  ''' <remarks>Determines whether to auto assess the fee when its added</remarks>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether to auto assess the fee when its added", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AutoAssess"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines whether to auto assess the fee when its added")> Public Overridable Property AutoAssess() As Boolean
    Get
      Return Me._AutoAssess
    End Get
    Set(ByVal Value As Boolean)
      ' Boolean comparison, so only a flip between True and False calls ValueChanged and raises
      ' AutoAssessChanged.
      If Me._AutoAssess <> Value Then
        Me.ValueChanged("AutoAssess", Me._AutoAssess, Value)
        Me._AutoAssess = Value
        If Me._bSuppressDirty = False Then
          RaiseEvent AutoAssessChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As System.EventHandler

  ''' <summary>
  ''' Gets/sets the CreateByUserID.  Party ID that created this record.
  ''' </summary>
  ''' <value>new value for CreateByUserID</value>
  ''' <remarks>Party ID that created this record.</remarks>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Integer
    Get
      Return Me._CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      If Me._CreateByUserID <> Value Then
        Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
        Me._CreateByUserID = Value
        If Me._bSuppressDirty = False Then
          RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As System.EventHandler

  ''' <summary>
  ''' Gets/sets the CreateDate.  The date/time this record was created.
  ''' </summary>
  ''' <value>new value for CreateDate</value>
  ''' <remarks>The date/time this record was created.</remarks>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> Public Overridable Property CreateDate() As Date
    Get
      Return Me._CreateDate
    End Get
    Set(ByVal Value As Date)
      ' Date inequality compares both date and time, so assigning the same day with a different
      ' time still counts as a change and is reported.
      If Me._CreateDate <> Value Then
        Me.ValueChanged("CreateDate", Me._CreateDate, Value)
        Me._CreateDate = Value
        If Me._bSuppressDirty = False Then
          RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As System.EventHandler

  ''' <summary>
  ''' Gets/sets the ModifyByUserID.  Party ID that last modified this record.
  ''' </summary>
  ''' <value>new value for ModifyByUserID</value>
  ''' <remarks>Party ID that last modified this record.</remarks>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
    Get
      Return Me._ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If Me._ModifyByUserID <> Value Then
        Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
        Me._ModifyByUserID = Value
        If Me._bSuppressDirty = False Then
          RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As System.EventHandler

  ''' <summary>
  ''' Gets/sets the ModifyDate.  The last date/time this record was modified.
  ''' </summary>
  ''' <value>new value for ModifyDate</value>
  ''' <remarks>The last date/time this record was modified.</remarks>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As Date
    Get
      Return Me._ModifyDate
    End Get
    Set(ByVal Value As Date)
      If Me._ModifyDate <> Value Then
        Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
        Me._ModifyDate = Value
        If Me._bSuppressDirty = False Then
          RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Base disposal runs first, then the instance global reference is dropped, after which
  ''' GlobalClass falls back to GlobalsShared.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    Me._GlobalClass = Nothing
  End Sub

End Class

''' -----------------------------------------------------------------------------
''' Collection:      cCourtTypeProcessActionTypeFees
''' -----------------------------------------------------------------------------
<DescriptionAttribute("(tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property) - Collection of cCourtTypeProcessActionTypeFee objects for tblCourtTypeProcessActionTypeFee Table")> _
Public Class cCourtTypeProcessActionTypeFees
  Inherits cBaseCourtTypeProcessActionTypeFees

  ''' <summary>
  ''' Forwards the database and global context unchanged to cBaseCourtTypeProcessActionTypeFees.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' Empty body; VB still calls the base parameterless constructor implicitly, so the caller
  ''' supplies no database or global context.
  ''' </summary>
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
  End Sub

End Class

''' -----------------------------------------------------------------------------
''' Class:      cCourtTypeProcessActionTypeFee
''' -----------------------------------------------------------------------------
<DescriptionAttribute("(tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeProcessActionTypeFee Table")> _
Public Class cCourtTypeProcessActionTypeFee
  Inherits cBaseCourtTypeProcessActionTypeFee

  ''' <summary>
  ''' Forwards to the base row constructor, which records any non-shared overrides and then runs
  ''' Init.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' The body is empty, but the implicit call to the base parameterless constructor still runs
  ''' Init, leaving the database and global context at their shared defaults.
  ''' </summary>
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
  End Sub

End Class
