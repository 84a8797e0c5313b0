' Represents one row of tblCaseChargeProbationDosage as an abstract business item whose typed
' properties map to table columns through DBColumn attributes. Every column setter follows the
' same path: compare with the stored value, report the change to the base class through
' ValueChanged, store the new value, then raise that column's Changed event unless _bSuppressDirty
' is set. The constructors keep their own database and global references only when these differ
' from the shared instances; otherwise GlobalClass falls back to GlobalsShared. Init runs at the
' end of both constructors, and Dispose drops the private global reference.
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Table metadata read through reflection: it names the table and the single and collection class
''' names, and marks the class as non-admin with a global pointer.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblCaseChargeProbationDosage",
     "Stores information regarding time spent by the a probation officer on this probation.",
      FENRIZATableInfo.eClassType.Generic, FENRIZATableInfo.eCollectionOrItem.Item,
  ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeProbationDosage", CollectionClassName:="cCaseChargeProbationDosages",
  IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<ComponentModel.Category("Foreign Parents"),
ComponentModel.Description("Stores information regarding time spent by the a probation officer on this probation. - Individual Row Class for the tblCaseChargeProbationDosage Table")>
Public MustInherit Class cBaseCaseChargeProbationDosage
  Inherits FENRIZABaseClassItem

  ''' <summary>
  ''' Remains Nothing when the constructor received Nothing or the shared global instance, so
  ''' GlobalClass then resolves to GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Prefers the instance-specific global object and falls back to the shared one, so callers
      ' never need to check for Nothing themselves.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property

  ''' <summary>
  ''' The base constructor receives pDB first, and Init runs last so it sees the fields chosen here.
  ''' _DB_ is assigned only for a non-null database that is not DataBaseShared, so passing Nothing
  ''' or the shared database leaves _DB_ unassigned here.
  ''' </summary>
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB)

    If pGlobal IsNot Nothing Then
      If pGlobal IsNot GlobalsShared Then
        _GlobalClass = pGlobal
      End If
    End If

    If pDB IsNot DataBaseShared Then
      If pDB IsNot Nothing Then
        _DB_ = pDB
      End If
    End If
    Init()
  End Sub

  ''' <summary>
  ''' Builds an item with no explicit database or global object, so GlobalClass returns
  ''' GlobalsShared until something else sets _GlobalClass.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    Init()
  End Sub

  ''' <summary>
  ''' The base Init runs first, and this override then forces _HasChildTable to False, replacing
  ''' whatever value the base set.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()

    _HasChildTable = False

  End Sub

#Region "Parent Type Collection"
  ''' <summary>
  ''' Hidden from data binding and property browsers, so only code reaches the owning collection.
  ''' </summary>
  <ComponentModel.Bindable(False), _
  ComponentModel.ListBindable(False), _
   ComponentModel.Browsable(False),
   ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCaseChargeProbationDosages() As cCaseChargeProbationDosages
    Get
      ' Gives Nothing when the item has no parent collection, and CType throws
      ' InvalidCastException if the parent is some other collection type.
      Return CType(ParentCollection, cCaseChargeProbationDosages)
    End Get
  End Property

#End Region

#Region "Local Property Primary Key"
  ''' <summary>
  ''' Backs both ID and CaseChargeProbationDosageID, so a write through either property changes the
  ''' value the other returns.
  ''' </summary>
  Protected _CaseChargeProbationDosageID As Integer = 0

  ''' <summary>
  ''' Unlike CaseChargeProbationDosageID, this setter writes the key directly and calls neither
  ''' ValueChanged nor any Changed event.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _CaseChargeProbationDosageID
    End Get
    Set(ByVal Value As Integer)
      _CaseChargeProbationDosageID = Value
    End Set
  End Property
#End Region


#Region "Property Changed Events"
  <ComponentModel.Description("Event fired when the value in the ""CaseChargeProbationDosageID"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event CaseChargeProbationDosageIDChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event CaseChargeIDChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""InterventionDate"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event InterventionDateChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""InterventionType"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event InterventionTypeChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""Hours"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event HoursChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler

  <ComponentModel.Description("Event fired when the value in the ""InterventionStatus"" property changes."), _
  ComponentModel.Category("Field Change Events")> _
  Public Event InterventionStatusChanged As EventHandler

#End Region

#Region "Database Field Properties"
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseChargeProbationDosage.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeProbationDosageID"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("Primary key/identity field for tblCaseChargeProbationDosage.")> _
  Public Overridable Property CaseChargeProbationDosageID() As Integer
    Get
      Return _CaseChargeProbationDosageID
    End Get
    Set(ByVal Val As Integer)

      ' Equal values exit early, so assigning the current value neither reports a change nor
      ' raises an event; this pattern repeats in every column setter below.
      If _CaseChargeProbationDosageID <> Val Then
        ValueChanged("CaseChargeProbationDosageID", _CaseChargeProbationDosageID, Val)
        _CaseChargeProbationDosageID = Val
        ' _bSuppressDirty only silences the event; ValueChanged has already been called above
        ' either way.
        If _bSuppressDirty = False Then
          RaiseEvent CaseChargeProbationDosageIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseCharge to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("ID from tblCaseCharge to which this record is related.")> _
  Public Overridable Property CaseChargeID() As Integer
    Get
      Return _CaseChargeID
    End Get
    Set(ByVal Val As Integer)

      If _CaseChargeID <> Val Then
        ValueChanged("CaseChargeID", _CaseChargeID, Val)
        _CaseChargeID = Val
        If _bSuppressDirty = False Then
          RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the intervention", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="InterventionDate"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("Date of the intervention")> _
  Public Overridable Property InterventionDate() As Date
    Get
      Return _InterventionDate
    End Get
    Set(ByVal Val As Date)

      ' Date inequality compares the full date and time, so changing only the time of day still
      ' counts as a change.
      If _InterventionDate <> Val Then
        ValueChanged("InterventionDate", _InterventionDate, Val)
        _InterventionDate = Val
        If _bSuppressDirty = False Then
          RaiseEvent InterventionDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of Intervention from tblLookup where LookupGroup = InterventionType", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InterventionType"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("Type of Intervention from tblLookup where LookupGroup = InterventionType")> _
  Public Overridable Property InterventionType() As String
    Get
      Return _InterventionType
    End Get
    Set(ByVal Val As String)

      ' The check runs only for a value that differs from the stored one, so reassigning the
      ' current string never reaches the length test.
      If _InterventionType <> Val Then
        ' Length is measured before trimming, so a 45-character value with 6 trailing spaces (51
        ' characters) throws even though its trimmed form would fit.
        If Val.Length > 50 Then
          ' Reports the rejected value, the limit of 50, the table name and the running method's
          ' name, which for a property setter is the reflected setter name.
          Throw New MaxLengthExceededException(Val, 50, GetTableName,
              MethodInfo.GetCurrentMethod.Name)
        Else

          ValueChanged("InterventionType", _InterventionType, Val)
          ' Stores the trimmed text: assigning "  Home  " stores "Home", so assigning "  Home  "
          ' again still differs from the stored value and reports another change.
          _InterventionType = Val.Trim
          If _bSuppressDirty = False Then
            RaiseEvent InterventionTypeChanged(Me, EventArgs.Empty)
          End If
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="hourse spent doing the intervention", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="Hours"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("hourse spent doing the intervention")> _
  Public Overridable Property Hours() As Decimal
    Get
      Return _Hours
    End Get
    Set(ByVal Val As Decimal)

      ' Decimal comparison is by numeric value, so 2.0 and 2.00 are equal and cause no change.
      ' Setting 1.5 to 2 calls ValueChanged("Hours", 1.5, 2), stores 2 and raises HoursChanged.
      If _Hours <> Val Then
        ValueChanged("Hours", _Hours, Val)
        _Hours = Val
        If _bSuppressDirty = False Then
          RaiseEvent HoursChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Val As Integer)

      ' The column has a database default of 0, but the property simply keeps 0 until a value is
      ' assigned.
      If _CreateByUserID <> Val Then
        ValueChanged("CreateByUserID", _CreateByUserID, Val)
        _CreateByUserID = Val
        If _bSuppressDirty = False Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Val As Date)

      ' The database default uses getdate(); this setter applies no default of its own and only
      ' records changes.
      If _CreateDate <> Val Then
        ValueChanged("CreateDate", _CreateDate, Val)
        _CreateDate = Val
        If _bSuppressDirty = False Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Val As Integer)

      If _ModifyByUserID <> Val Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Val)
        _ModifyByUserID = Val
        If _bSuppressDirty = False Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Val As Date)

      If _ModifyDate <> Val Then
        ValueChanged("ModifyDate", _ModifyDate, Val)
        _ModifyDate = Val
        If _bSuppressDirty = False Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status of Intervention from tblLookup where LookupGroup = InterventionStatus", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InterventionStatus"), _
  ComponentModel.Category("Database Fields"), _
  ComponentModel.Description("Status of Intervention from tblLookup where LookupGroup = InterventionStatus")> _
  Public Overridable Property InterventionStatus() As String
    Get
      Return _InterventionStatus
    End Get
    Set(ByVal Val As String)

      ' Same rules as InterventionType: changed values longer than 50 characters throw, and
      ' accepted values are stored trimmed.
      If _InterventionStatus <> Val Then
        If Val.Length > 50 Then
          Throw New MaxLengthExceededException(Val, 50, GetTableName,
              MethodInfo.GetCurrentMethod.Name)
        Else

          ValueChanged("InterventionStatus", _InterventionStatus, Val)
          _InterventionStatus = Val.Trim
          If _bSuppressDirty = False Then
            RaiseEvent InterventionStatusChanged(Me, EventArgs.Empty)
          End If
        End If
      End If
    End Set
  End Property

#End Region

#Region "Local Database Variables"
  ''' <summary>
  ''' A value of 0 here means no related charge has been assigned yet.
  ''' </summary>
  Protected _CaseChargeID As Integer = 0
  ''' <summary>
  ''' Nothing for a Date gives Date.MinValue, the value InterventionDate returns before it is set.
  ''' </summary>
  Protected _InterventionDate As Date = Nothing
  Protected _InterventionType As String = String.Empty
  ''' <summary>
  ''' Nothing for a Decimal gives 0, so unset Hours reads as zero rather than missing.
  ''' </summary>
  Protected _Hours As Decimal = Nothing
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' CreateDate and ModifyDate also start at Date.MinValue until loaded or assigned.
  ''' </summary>
  Protected _CreateDate As Date = Nothing
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Nothing
  ''' <summary>
  ''' Both string columns start empty rather than Nothing, so reading them before assignment yields
  ''' an empty string.
  ''' </summary>
  Protected _InterventionStatus As String = String.Empty
#End Region

  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  '''''''''''''''''''' DO NOT CHANGE ANY CODE IN THIS REGION '''''''''''''''''''''''
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region "Dispose New"

  ''' <summary>
  ''' Base disposal runs first and the global reference is cleared after it, so GlobalClass on a
  ''' disposed item returns GlobalsShared.
  ''' </summary>
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    _GlobalClass = Nothing
  End Sub

#End Region

End Class
