' Defines an abstract item class for one row of the scan batch queue table. It holds the row's
' key, its links to a scan batch and a queue type, completion details, and create and modify audit
' fields. Every column setter follows the same path: it ignores an equal value, reports the old
' and new values through the inherited ValueChanged, stores the new value, and then raises that
' column's change event unless dirty suppression is on. The constructors keep a private database
' or global object only when one differs from the shared instance, and both constructors end by
' calling Init. Dispose releases the private global reference after the base class has disposed.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
''' The table attribute binds this class to tblScanBatchQueue and names cScanBatchQueue and
''' cScanBatchQueues as the single-row and collection classes.
''' </summary>
<FENRIZATableInfo("tblScanBatchQueue", "(tblScanBatchQueue table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Primary, FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cScanBatchQueue", CollectionClassName:="cScanBatchQueues", _
              IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Global.System.Serializable(),Global.System.ComponentModel.Category("Foreign Parents")> _
<Global.System.ComponentModel.Description("(tblScanBatchQueue table has no MS_Description Extended Property) - Individual Row Class for the tblScanBatchQueue Table")> _
  Public MustInherit Class cBaseScanBatchQueue
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

  ''' <summary>
  ''' Stays Nothing unless a constructor receives a non-shared global object, so Nothing here means
  ''' "use the shared globals".
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A private global object takes priority, and GlobalsShared is the fallback, so callers
      ' never need to check for Nothing themselves.
      If Not _GlobalClass Is Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property
  ''' <summary>
  ''' This field backs both the ID property and the ScanBatchQueueID property, so a write through
  ''' either one is seen by both.
  ''' </summary>
  Protected _ScanBatchQueueID As Integer = 0
  Protected _ScanBatchID As Integer = 0
  Protected _ScanBatchQueueTypeID As Integer = 0
  ''' <summary>
  ''' Dates start at Date.MinValue, so assigning Date.MinValue to a fresh item counts as no change:
  ''' the setter skips ValueChanged and raises no event.
  ''' </summary>
  Protected _CompleteDate As Date = Date.MinValue
  Protected _CompleteByUserID As Integer = 0
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue

  ''' <summary>
  ''' Both arguments may be Nothing or the shared instances. In either case no private copy is kept,
  ''' and the shared objects stay in effect.
  ''' </summary>
  Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing CourtDataLayer.GlobalsShared leaves _GlobalClass as Nothing, so GlobalClass still
    ' resolves through its fallback rather than through a stored reference.
    If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If

    ' The database is always given to the base constructor, but _DB_ is overwritten only for a
    ' non-null database that is not the shared one.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If
    ' Init runs after the database and globals are in place, so any setup done in an override can
    ' already use them.
    Init()
  End Sub

  ''' <summary>
  ''' With no arguments nothing private is stored, so GlobalClass returns GlobalsShared for items
  ''' built this way.
  ''' </summary>
  Sub New()
    MyBase.New()
    Init()
  End Sub

  <Bindable(False), ListBindable(False), Browsable(False)> _
<Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentScanBatchQueues() As cScanBatchQueues
    Get
      ' Returns the inherited ParentCollection, exposed as the typed collection and hidden from
      ' binding and property grids by the attributes above.
      Return ParentCollection
    End Get
  End Property

  ''' <summary>
  ''' MyBase.Init runs first, so the flag set below takes precedence over any value the base class
  ''' sets.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    ' Marks this row type as having no child table.
    _HasChildTable = False
  End Sub

  ''' <summary>
  ''' Unlike ScanBatchQueueID, this setter writes the field directly, so it calls no ValueChanged
  ''' and raises no ScanBatchQueueIDChanged event.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _ScanBatchQueueID
    End Get
    Set(ByVal value As Integer)
      _ScanBatchQueueID = value
    End Set
  End Property

#Region " ScanBatchQueueID"
''' <summary>
''' Primary Key for the table
''' </summary>
<Description("Event fired when the value in the ""ScanBatchQueueID"" property changes.")> _
<Category("Field Change Events")> _
      Public Event ScanBatchQueueIDChanged As System.EventHandler

''' <summary>
''' Primary Key for the table
''' </summary>
<DBColumn(False, DbType.Int32, PrimaryKey:=True, _
          Description:="Primary Key for the table", _
          MaxLength:=4, _
          DefaultValue:="", _
          NativeType:="int", _
          OBTS:=False, _
          ColumnName:="ScanBatchQueueID")> _
<Category("Database Fields")> _
<Description("Primary Key for the table")> _
Public Overridable Property ScanBatchQueueID() As Integer
    Get
      Return _ScanBatchQueueID
    End Get
    Set(ByVal Value As Integer)
      ' Example: changing 5 to 7 calls ValueChanged("ScanBatchQueueID", 5, 7), then stores 7, then
      ' raises the event if suppression is off. Setting 7 again does nothing.
      If _ScanBatchQueueID <> Value Then
        ValueChanged("ScanBatchQueueID", _ScanBatchQueueID, Value)
        _ScanBatchQueueID = Value
        ' When _bSuppressDirty is set, ValueChanged has still been called and the field still
        ' updated; only the change event is withheld.
        If Not _bSuppressDirty Then
          RaiseEvent ScanBatchQueueIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " ScanBatchID"
''' <summary>
''' ID from tblScanBatch to which this record is attached.
''' </summary>
<Description("Event fired when the value in the ""ScanBatchID"" property changes.")> _
<Category("Field Change Events")> _
      Public Event ScanBatchIDChanged As System.EventHandler

''' <summary>
''' ID from tblScanBatch to which this record is attached.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
          Description:="ID from tblScanBatch to which this record is attached.", _
          MaxLength:=4, _
          DefaultValue:="", _
          NativeType:="int", _
          OBTS:=False, _
          ColumnName:="ScanBatchID")> _
<Category("Database Fields")> _
<Description("ID from tblScanBatch to which this record is attached.")> _
Public Overridable Property ScanBatchID() As Integer
    Get
      Return _ScanBatchID
    End Get
    Set(ByVal Value As Integer)
      ' Same compare, report, store and notify order as the key setter. The old value must reach
      ' ValueChanged before the field is overwritten.
      If _ScanBatchID <> Value Then
        ValueChanged("ScanBatchID", _ScanBatchID, Value)
        _ScanBatchID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ScanBatchIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " ScanBatchQueueTypeID"
''' <summary>
''' ID from tblScanBatchQueueType to which this record is attached.
''' </summary>
<Description("Event fired when the value in the ""ScanBatchQueueTypeID"" property changes.")> _
<Category("Field Change Events")> _
      Public Event ScanBatchQueueTypeIDChanged As System.EventHandler

''' <summary>
''' ID from tblScanBatchQueueType to which this record is attached.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
          Description:="ID from tblScanBatchQueueType to which this record is attached.", _
          MaxLength:=4, _
          DefaultValue:="", _
          NativeType:="int", _
          OBTS:=False, _
          ColumnName:="ScanBatchQueueTypeID")> _
<Category("Database Fields")> _
<Description("ID from tblScanBatchQueueType to which this record is attached.")> _
Public Overridable Property ScanBatchQueueTypeID() As Integer
    Get
      Return _ScanBatchQueueTypeID
    End Get
    Set(ByVal Value As Integer)
      ' An equal value short-circuits here, so handlers of ScanBatchQueueTypeIDChanged only ever
      ' see real changes.
      If _ScanBatchQueueTypeID <> Value Then
        ValueChanged("ScanBatchQueueTypeID", _ScanBatchQueueTypeID, Value)
        _ScanBatchQueueTypeID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ScanBatchQueueTypeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " CompleteDate"
''' <summary>
''' date the queue was completed.
''' </summary>
<Description("Event fired when the value in the ""CompleteDate"" property changes.")> _
<Category("Field Change Events")> _
      Public Event CompleteDateChanged As System.EventHandler

''' <summary>
''' date the queue was completed.
''' </summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
          Description:="date the queue was completed.", _
          MaxLength:=8, _
          DefaultValue:="", _
          NativeType:="datetime", _
          OBTS:=False, _
          ColumnName:="CompleteDate")> _
<Category("Database Fields")> _
<Description("date the queue was completed.")> _
Public Overridable Property CompleteDate() As Date
    Get
      Return _CompleteDate
    End Get
    Set(ByVal Value As Date)
      ' Date comparison includes the time part, so the same day with a different time still counts
      ' as a change and is reported.
      If _CompleteDate <> Value Then
        ValueChanged("CompleteDate", _CompleteDate, Value)
        _CompleteDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CompleteDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " CompleteByUserID"
''' <summary>
''' ID from tblParty that completed this queue.
''' </summary>
<Description("Event fired when the value in the ""CompleteByUserID"" property changes.")> _
<Category("Field Change Events")> _
      Public Event CompleteByUserIDChanged As System.EventHandler

''' <summary>
''' ID from tblParty that completed this queue.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
          Description:="ID from tblParty that completed this queue.", _
          MaxLength:=4, _
          DefaultValue:="", _
          NativeType:="int", _
          OBTS:=False, _
          ColumnName:="CompleteByUserID")> _
<Category("Database Fields")> _
<Description("ID from tblParty that completed this queue.")> _
Public Overridable Property CompleteByUserID() As Integer
    Get
      Return _CompleteByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Setting CompleteByUserID does not touch CompleteDate. A caller marking the queue complete
      ' has to set both.
      If _CompleteByUserID <> Value Then
        ValueChanged("CompleteByUserID", _CompleteByUserID, Value)
        _CompleteByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CompleteByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " CreateByUserID"
''' <summary>
''' Party ID that created this record.
''' </summary>
<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
<Category("Field Change Events")> _
      Public Event CreateByUserIDChanged As System.EventHandler

''' <summary>
''' Party ID that created this record.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
          Description:="Party ID that created this record.", _
          MaxLength:=4, _
          DefaultValue:="((0))", _
          NativeType:="int", _
          OBTS:=False, _
          ColumnName:="CreateByUserID")> _
<Category("Database Fields")> _
<Description("Party ID that created this record.")> _
Public Overridable Property CreateByUserID() As Integer
    Get
      ' The column's declared database default is ((0)), which matches the field's initial value
      ' of 0.
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Handlers of CreateByUserIDChanged run after the field already holds the new value, so
      ' reading the property inside a handler returns it.
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " CreateDate"
''' <summary>
''' Date and Time of Record Creation
''' </summary>
<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
<Category("Field Change Events")> _
      Public Event CreateDateChanged As System.EventHandler

''' <summary>
''' Date and Time of Record Creation
''' </summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
          Description:="Date and Time of Record Creation", _
          MaxLength:=8, _
          DefaultValue:="(getdate())", _
          NativeType:="datetime", _
          OBTS:=False, _
          ColumnName:="CreateDate")> _
<Category("Database Fields")> _
<Description("Date and Time of Record Creation")> _
Public Overridable Property CreateDate() As Date
    Get
      ' The column default is getdate(), but the field starts at Date.MinValue, so the item
      ' reports MinValue until a value is assigned.
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      ' Assigning a value equal to the current one leaves the item untouched and raises nothing.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " ModifyByUserID"
''' <summary>
''' Party ID that last modified this record.
''' </summary>
<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
<Category("Field Change Events")> _
      Public Event ModifyByUserIDChanged As System.EventHandler

''' <summary>
''' Party ID that last modified this record.
''' </summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, _
          Description:="Party ID that last modified this record.", _
          MaxLength:=4, _
          DefaultValue:="((0))", _
          NativeType:="int", _
          OBTS:=False, _
          ColumnName:="ModifyByUserID")> _
<Category("Database Fields")> _
<Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Integer
    Get
      ' Returns 0 until assigned, matching the column's ((0)) default.
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Each change reaches ValueChanged with both values, for example 0 and 12 when a user ID is
      ' first set.
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

#Region " ModifyDate"
''' <summary>
''' The last date/time this record was modified.
''' </summary>
<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
<Category("Field Change Events")> _
      Public Event ModifyDateChanged As System.EventHandler

''' <summary>
''' The last date/time this record was modified.
''' </summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
          Description:="The last date/time this record was modified.", _
          MaxLength:=8, _
          DefaultValue:="", _
          NativeType:="datetime", _
          OBTS:=False, _
          ColumnName:="ModifyDate")> _
<Category("Database Fields")> _
<Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As Date
    Get
      ' Returns Date.MinValue until assigned. Unlike CreateDate, this column declares no database
      ' default.
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
      ' This setter follows the same pattern as the others. Suppressing dirty tracking silences
      ' ModifyDateChanged but not ValueChanged.
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region

  ''' <summary>
  ''' Base disposal runs first, while the private global reference is still set.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' Once cleared, GlobalClass falls back to GlobalsShared for any later reads on this item.
    _GlobalClass = Nothing
  End Sub

End Class 'cBaseScanBatchQueue 
