' Maps one row of tblPartyUnMerge onto typed properties: a record that pairs a merged party with
' the party it was merged into, the T-SQL text to run when that merge is undone, a flag marking
' that text as already run, and create and modify stamps. Every column setter follows the same
' path. It ignores an equal value, passes the old and new value to ValueChanged before storing,
' and raises its own change event unless _bSuppressDirty is set. Both constructors finish with
' Init, and the GlobalClass and database context fall back to the CourtDataLayer shared instances
' when no distinct ones are given.
Imports System
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblPartyUnMerge", "tblPartyUnMerge", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyUnMerge", CollectionClassName:="cPartyUnmerges", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBasePartyUnMerge
  Inherits FENRIZABaseClassItem

#Region "protected Private Fields specific to this class"
  ''' <summary>
  ''' Holds a cGlobal only when it differs from the shared one; Nothing means the GlobalClass getter
  ''' defers to CourtDataLayer.GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Backing field for both ID and PartyUnmergeID, so the two properties always read the same
  ''' value.
  ''' </summary>
  Protected _PartyUnMergeID As Integer = 0
  Protected _MergedPartyID As Integer = 0
  Protected _MergedToPartyID As Integer = 0
  ''' <summary>
  ''' Starts False, matching the ((0)) database default declared on the HasBeenUnMerged column.
  ''' </summary>
  Protected _HasBeenUnMerged As Boolean = False
  Protected _UnMergeSql As String = String.Empty
  ''' <summary>
  ''' CreateByUserID and ModifyByUserID start at 0 in memory, matching the ((0)) default their
  ''' column attributes declare.
  ''' </summary>
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' DateTime.MinValue marks a date not yet set in memory; the column attribute separately declares
  ''' getdate() as the database default.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue

#End Region

  ''' <summary>
  ''' The shared instance is read on every call rather than stored. An object built without its own
  ''' cGlobal therefore follows whatever CourtDataLayer.GlobalsShared holds at the moment of the
  ''' call.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

#Region "tblPartyUnMerge constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing the shared cGlobal, or Nothing, leaves _GlobalClass empty so the fallback in
    ' GlobalClass applies.
    If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
    ' pDB also goes to the base constructor; it is kept in _DB_ only when it is a non-null
    ' database distinct from CourtDataLayer.DataBaseShared.
    If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
    ' Init runs last so it sees the global and database chosen above.
    Init()
  End Sub

  Public Sub New()
    ' With no arguments _GlobalClass stays Nothing, so GlobalClass returns
    ' CourtDataLayer.GlobalsShared.
    Init()
  End Sub

#End Region

  ''' <summary>
  ''' Initialize any property that does not have a desired default value of zero, False, or DateTime.MinValue
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    ' Assigned after MyBase.Init returns, so this value is applied after whatever the base
    ' initialisation sets.
    _HasChildTable = True
  End Sub

#Region "Instance Properties"

  ''' <summary>
  ''' Returns this object's Parent Collection
  ''' </summary>
  <System.ComponentModel.Bindable(False), _
         System.ComponentModel.ListBindable(False), _
         System.ComponentModel.Browsable(False), _
         System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentPartyUnMerges() As cPartyUnMerges
    Get
      ' CType returns Nothing when ParentCollection is Nothing and throws InvalidCastException if
      ' the parent collection is some other type.
      Return CType(ParentCollection, cPartyUnMerges)
    End Get
  End Property

  Public Overrides Property ID() As Integer
    Get
      Return _PartyUnMergeID
    End Get
    Set(ByVal Value As Integer)
      ' Unlike the PartyUnmergeID setter, this writes the field directly, with no ValueChanged
      ' call and no PartyUnMergeIDChanged event.
      _PartyUnMergeID = Value
    End Set
  End Property
#End Region  'Instance Properties

  ''' <summary>
  ''' Each of these events is raised only from its matching property setter, after the new value is
  ''' stored and only when _bSuppressDirty is False; assigning an unchanged value raises nothing.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""PartyUnMergeID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event PartyUnMergeIDChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""MergedPartyID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event MergedPartyIDChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""MergedToPartyID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event MergedToPartyIDChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""HasBeenMerged"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event HasBeenUnMergedChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""UnMergeSql"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event UnMergeSqlChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler

#Region "tblPartyUnMerge table access logic"
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblPartyUnMerge.   Used to identify an individual or organization.", _
  MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=True, ColumnName:="PartyUnMergeID"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("Primary key/identity ID field for tblPartyUnMerge.")> _
  Public Overridable Property PartyUnmergeID() As Integer
    Get
      Return _PartyUnMergeID
    End Get
    Set(ByVal Value As Integer)
      ' Equal values fall through, so assigning the current key neither calls ValueChanged nor
      ' raises the event.
      If _PartyUnMergeID <> Value Then
        ' ValueChanged runs before the assignment, so it receives the previous key as the old
        ' value, for example 0 and then 17 when a new object is given key 17.
        ValueChanged("PartyUnMergeID", _PartyUnMergeID, Value)
        _PartyUnMergeID = Value
        If Not _bSuppressDirty Then RaiseEvent PartyUnMergeIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID of the Party record that was merged. ", _
  MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MergedPartyID"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("Party ID of the Party record that was merged. ")> _
  Public Overridable Property MergedPartyID() As Integer
    Get
      Return _MergedPartyID
    End Get
    Set(ByVal Value As Integer)
      If _MergedPartyID <> Value Then
        ValueChanged("MergedPartyID", _MergedPartyID, Value)
        _MergedPartyID = Value
        ' Listeners see the new party ID already stored, since the event is raised after the
        ' assignment.
        If Not _bSuppressDirty Then RaiseEvent MergedPartyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID of the Party record into which the merged Party was merged", _
  MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MergedToPartyID"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("Party ID of the Party record into which the merged Party was merged")> _
Public Overridable Property MergedToPartyID() As Integer
  Get
    ' VB names are case-insensitive, so _MergedToPArtyID is the same field as _MergedToPartyID
    ' declared above.
    Return _MergedToPArtyID
  End Get
  Set(ByVal Value As Integer)
      If _MergedToPArtyID <> Value Then
        ValueChanged("MergedToPartyID", _MergedToPArtyID, Value)
        _MergedToPArtyID = Value
        If Not _bSuppressDirty Then RaiseEvent MergedToPartyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that the unmerge sql has been executed and should not be executed again", _
  MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="HasBeenUnMerged"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("Flag to indicate that the unmerge sql has been executed and should not be executed again")> _
  Public Overridable Property HasBeenUnMerged() As Boolean
    Get
      Return _HasBeenUnMerged
    End Get
    Set(ByVal Value As Boolean)
      ' Setting True on an object already holding True is ignored. Per its column description, the
      ' flag records that the stored UnMergeSql has been executed and should not be executed
      ' again.
      If _HasBeenUnMerged <> Value Then
        ValueChanged("HasBeenUnMerged", _HasBeenUnMerged, Value)
        _HasBeenUnMerged = Value
        If Not _bSuppressDirty Then RaiseEvent HasBeenUnMergedChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="tsql text to be executed when these primary parties are unmerged", _
  MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UnMergeSql"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("tsql text to be executed when these primary parties are unmerged")> _
  Public Overridable Property UnMergeSql() As String
    Get
      Return _UnMergeSql
    End Get
    Set(ByVal Value As String)
      ' The comparison and ValueChanged use the value as given (Nothing as an empty string),
      ' and the field keeps the trimmed text. For example, assigning "x " while "x" is held
      ' counts as a change and stores "x".
      If _UnMergeSql <> Value Then
        ' Replacing Nothing here lets Value.Trim below run without a null reference.
        If Value Is Nothing Then Value = String.Empty
        ValueChanged("UnMergeSql", _UnMergeSql, Value)
        _UnMergeSql = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent UnMergeSqlChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", _
  MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", _
  MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime comparison includes the time of day down to the tick, so a value that differs
      ' only in its time still counts as a change.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", _
  MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", _
  MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
  System.ComponentModel.Category("Database Fields"), _
  System.ComponentModel.Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
#End Region  'table access logic

End Class  '  cBasePartyUnMerge
