' Holds one row of the scan batch queue type table as an in-memory object, with a protected
' backing field, a public overridable property and a change event for each column. Every property
' setter takes the same path. It ignores an unchanged value and rejects an over-long string before
' anything is recorded. It then reports the old and new values through ValueChanged, stores the
' value (trimmed for strings), and raises its event unless _bSuppressDirty is set. The
' constructors and Init settle the database handle and the global context, and GlobalClass falls
' back to the shared global whenever no instance-specific one is held. The class is MustInherit,
' so row objects are created through a derived type; the collection base class that follows adds
' only its own Init and Dispose.
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Utilities

''' <summary>
''' The table attribute pairs this row class with the collection class named cScanBatchQueueTypes,
''' which is the type ParentScanBatchQueueTypes casts its parent to. Renaming either class means
''' changing both the attribute strings and that cast, because nothing ties them together at compile
''' time.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblScanBatchQueueType", "Stores the queuetypes used in central batch scan.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cScanBatchQueueType", CollectionClassName:="cScanBatchQueueTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores the queuetypes used in central batch scan. - Individual Row Class for the tblScanBatchQueueType Table")> _
Public MustInherit Class cBaseScanBatchQueueType : Inherits FENRIZABaseClassItem
#Region "Class Level Declarations"
    ''' <summary>
    ''' Instance-specific global context. It stays Nothing when the caller passed Nothing or passed
    ''' the shared GlobalsShared object itself, so GlobalClass resolves to the shared instance in
    ''' both cases and only a distinct global object is ever held here.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing store shared by ScanBatchQueueTypeID and the overridden ID property, so both always
    ''' return the same number. It starts at 0 until one of them assigns a value.
    ''' </summary>
    Protected _ScanBatchQueueTypeID As Integer = 0
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing, so the first setter comparison and
    ''' the Length check work on real strings. Assigning Nothing while a field is still empty
    ''' compares equal under Visual Basic string rules and is silently ignored.
    ''' </summary>
    Protected _ScanBatchQueueTypeKey As String = String.Empty
    Protected _ScanBatchQueueTypeDescription As String = String.Empty
    Protected _ScanBatchTypeID As Integer = 0
    Protected _Sequence As Integer = 0
    Protected _Active As Boolean = False
    Protected _RightName As String = String.Empty
    ''' <summary>
    ''' Int16 matches the smallint column. The setter accepts any Int16, so the 0 and 1 meanings
    ''' given in the column description are not checked at this level.
    ''' </summary>
    Protected _ViewStyle As Int16 = 0
    Protected _CaseNumberFormat As Int16 = 0
    Protected _RequireViewEveryImage As Boolean = False
    Protected _ScanImages As Boolean = False
    Protected _ScanImagesRightName As String = String.Empty
    Protected _RescanImages As Boolean = False
    Protected _RescanImagesRightName As String = String.Empty
    Protected _AddImages As Boolean = False
    Protected _AddImagesRightName As String = String.Empty
    Protected _RemoveImages As Boolean = False
    Protected _RemoveImagesRightName As String = String.Empty
    Protected _RedactImages As Boolean = False
    Protected _RedactImagesRightName As String = String.Empty
    Protected _CreateDockets As Boolean = False
    Protected _CreateDocketsRightName As String = String.Empty
    Protected _EditDockets As Boolean = False
    Protected _EditDocketsRightName As String = String.Empty
    Protected _EditDocketInfo As Boolean = False
    Protected _EditDocketInfoRightName As String = String.Empty
    Protected _FinalizeBatch As Boolean = False
    Protected _FinalizeBatchRightName As String = String.Empty
    ''' <summary>
    ''' Holds a query key of at most 50 characters, trimmed on assignment like the other string
    ''' fields. This class only stores the key; no code here runs the query it names.
    ''' </summary>
    Protected _QueueCompleteQueryKey As String = String.Empty
    Protected _ShowImageControl As Boolean = False
    Protected _AllowPrintDocketLabel As Boolean = False
    Protected _AutoPrintDocketLabel As Boolean = False
    Protected _VerifyImageCount As Boolean = False
    Protected _AssignReferenceNumbers As Boolean = False
    Protected _AutoDisplayCaseSearch As Boolean = False
    Protected _AllowMultiUser As Boolean = False
    Protected _ShowCaseFileLocation As Boolean = False
    ''' <summary>
    ''' The audit fields start at 0 and Date.MinValue. Nothing in this class fills them in, so they
    ''' keep these starting values until a caller or loader assigns them through their properties.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    ''' <summary>
    ''' These two flags sit after the audit fields but follow the same Boolean pattern as the other
    ''' settings, starting False until assigned.
    ''' </summary>
    Protected _StampAllImagesInThisQueue As Boolean = False
    Protected _ShowReferenceNumberField As Boolean = False


#End Region

#Region "Constructors"
    ''' <summary>
    ''' Passes the database to the base constructor, and separately stores it in _DB_ only when it
    ''' is neither Nothing nor the shared DataBaseShared instance, mirroring the global handling.
    ''' Init runs last, so base setup and the _HasChildTable setting are applied after both
    ''' references are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Example: passing GlobalsShared leaves _GlobalClass as Nothing, yet GlobalClass still
        ' returns GlobalsShared. Passing Nothing gives the same result. Only a third, distinct
        ' global object is kept per instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' The conditions are written in the opposite order to the global check, but the effect is
        ' the same: a null or shared database never overwrites _DB_ here.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless path, for example for creation without an explicit database. The implicit base
    ''' constructor runs first and then Init. _GlobalClass stays Nothing, so GlobalClass reports
    ''' GlobalsShared for objects built this way.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Calls the base Init before clearing _HasChildTable, so this class's value is the one left in
    ''' place whatever the base sets. Both constructors rely on this override to mark the row as
    ''' having no child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region "Events"
#Region "Dependent Property Events"
    ''' <summary>
    ''' Resolves the context on every read instead of caching the fallback. A row without its own
    ''' global therefore always sees the current GlobalsShared. After Dispose clears _GlobalClass,
    ''' this property returns the shared object rather than Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Hidden from data binding and property browsers, so grids bound to rows of this class do not
    ''' show the parent collection as a column.
    ''' </summary>
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentScanBatchQueueTypes() As cScanBatchQueueTypes
        Get
            ' CType on a reference returns Nothing when the row has no parent collection, and
            ' throws InvalidCastException when the parent is a collection of another type. Callers
            ' must handle the Nothing case for rows that stand alone.
            Return CType(ParentCollection, cScanBatchQueueTypes)
        End Get
    End Property
    ''' <summary>
    ''' Overrides the base ID by reading and writing _ScanBatchQueueTypeID directly. Unlike the
    ''' ScanBatchQueueTypeID property, it skips the change comparison, ValueChanged and the change
    ''' event. Setting ID to 42 updates the key silently, while setting ScanBatchQueueTypeID to 42
    ''' reports and announces the change.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _ScanBatchQueueTypeID
        End Get
        Set(ByVal Value As Integer)
            _ScanBatchQueueTypeID = Value
        End Set
    End Property
#End Region

#Region "Field Change Events"
    ''' <summary>
    ''' Each change event is raised only by its own property setter, only when the new value
    ''' differs, and only while _bSuppressDirty is False. This one is also skipped whenever the key
    ''' is assigned through ID instead of ScanBatchQueueTypeID.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ScanBatchQueueTypeID"" property changes.")> _
    Public Event ScanBatchQueueTypeIDChanged As EventHandler

    ''' <summary>
    ''' Raised after the stored key has been trimmed, so a handler reading ScanBatchQueueTypeKey
    ''' sees the trimmed text, not the exact string passed to the setter.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ScanBatchQueueTypeKey"" property changes.")> _
    Public Event ScanBatchQueueTypeKeyChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ScanBatchQueueTypeDescription"" property changes.")> _
    Public Event ScanBatchQueueTypeDescriptionChanged As EventHandler

    ''' <summary>
    ''' All change events carry EventArgs.Empty. A handler learns which column changed from the
    ''' event it subscribed to and reads the new value back from the property; the previous value is
    ''' passed only to ValueChanged.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ScanBatchTypeID"" property changes.")> _
    Public Event ScanBatchTypeIDChanged As EventHandler

    ''' <summary>
    ''' Raised for any change of the ordering number, including a change to a value another queue
    ''' type already uses, since the setter does no comparison across rows.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Sequence"" property changes.")> _
    Public Event SequenceChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Active"" property changes.")> _
    Public Event ActiveChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RightName"" property changes.")> _
    Public Event RightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ViewStyle"" property changes.")> _
    Public Event ViewStyleChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CaseNumberFormat"" property changes.")> _
    Public Event CaseNumberFormatChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RequireViewEveryImage"" property changes.")> _
    Public Event RequireViewEveryImageChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ScanImages"" property changes.")> _
    Public Event ScanImagesChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ScanImagesRightName"" property changes.")> _
    Public Event ScanImagesRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RescanImages"" property changes.")> _
    Public Event RescanImagesChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RescanImagesRightName"" property changes.")> _
    Public Event RescanImagesRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AddImages"" property changes.")> _
    Public Event AddImagesChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AddImagesRightName"" property changes.")> _
    Public Event AddImagesRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RemoveImages"" property changes.")> _
    Public Event RemoveImagesChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RemoveImagesRightName"" property changes.")> _
    Public Event RemoveImagesRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RedactImages"" property changes.")> _
    Public Event RedactImagesChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RedactImagesRightName"" property changes.")> _
    Public Event RedactImagesRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateDockets"" property changes.")> _
    Public Event CreateDocketsChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateDocketsRightName"" property changes.")> _
    Public Event CreateDocketsRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""EditDockets"" property changes.")> _
    Public Event EditDocketsChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""EditDocketsRightName"" property changes.")> _
    Public Event EditDocketsRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""EditDocketInfo"" property changes.")> _
    Public Event EditDocketInfoChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""EditDocketInfoRightName"" property changes.")> _
    Public Event EditDocketInfoRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""FinalizeBatch"" property changes.")> _
    Public Event FinalizeBatchChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""FinalizeBatchRightName"" property changes.")> _
    Public Event FinalizeBatchRightNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""QueueCompleteQueryKey"" property changes.")> _
    Public Event QueueCompleteQueryKeyChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ShowImageControl"" property changes.")> _
    Public Event ShowImageControlChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AllowPrintDocketLabel"" property changes.")> _
    Public Event AllowPrintDocketLabelChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AutoPrintDocketLabel"" property changes.")> _
    Public Event AutoPrintDocketLabelChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""VerifyImageCount"" property changes.")> _
    Public Event VerifyImageCountChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AssignReferenceNumbers"" property changes.")> _
    Public Event AssignReferenceNumbersChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AutoDisplayCaseSearch"" property changes.")> _
    Public Event AutoDisplayCaseSearchChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AllowMultiUser"" property changes.")> _
    Public Event AllowMultiUserChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ShowCaseFileLocation"" property changes.")> _
    Public Event ShowCaseFileLocationChanged As EventHandler

    ''' <summary>
    ''' The audit events are raised like any other column's, so handlers see loader or caller
    ''' assignments of creator, dates and modifier unless _bSuppressDirty is set at the time.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""StampAllImagesInThisQueue"" property changes.")> _
    Public Event StampAllImagesInThisQueueChanged As EventHandler

    ''' <summary>
    ''' The last change event. Any new column added to this class needs its own field, a property
    ''' following the same setter pattern, and an event declared here to keep the three in step.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ShowReferenceNumberField"" property changes.")> _
    Public Event ShowReferenceNumberFieldChanged As EventHandler

#End Region

#End Region

#Region "Properties"
    ''' <summary>
    ''' Primary key column. Its setter follows the shared pattern, while the ID override writes the
    ''' same field without notification. Code that needs change tracking on the key must go through
    ''' this property.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the table", MaxLength:=4S, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ScanBatchQueueTypeID")> _
<Category("Database Fields")> _
<Description("Primary Key for the table")> _
Public Overridable Property ScanBatchQueueTypeID() As Integer
        Get
            Return _ScanBatchQueueTypeID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged value skips the whole body, so assigning the same key twice produces at
            ' most one ValueChanged call and one event.
            If _ScanBatchQueueTypeID <> value Then
                ' ValueChanged runs before the assignment so that its second argument is still the
                ' previous value. For a change from 5 to 7 it receives 5 and 7; swapping these
                ' lines would hand it 7 and 7.
                ValueChanged("ScanBatchQueueTypeID", _ScanBatchQueueTypeID, value)
                _ScanBatchQueueTypeID = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    ' ValueChanged above runs even while _bSuppressDirty is set; only the event is
                    ' withheld. During population the change is still reported, but listeners are
                    ' not notified.
                    RaiseEvent ScanBatchQueueTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key column limited to 50 characters. The limit appears both in the attribute's MaxLength and
    ''' as the literal checked in the setter, so changing the column width means changing both.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Key for the Queue", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ScanBatchQueueTypeKey")> _
<Category("Database Fields")> _
<Description("Key for the Queue")> _
Public Overridable Property ScanBatchQueueTypeKey() As String
        Get
            Return _ScanBatchQueueTypeKey
        End Get
        Set(ByVal value As String)
            ' Visual Basic string comparison treats Nothing as an empty string. With the field
            ' empty, assigning Nothing is ignored. With the field holding text, Nothing passes
            ' this test and the Length call below throws NullReferenceException.
            If _ScanBatchQueueTypeKey <> value Then
                ' Length is tested before trimming. A 48-character key followed by three spaces
                ' has Length 51 and is rejected, even though the trimmed value that would be
                ' stored is only 48 characters.
                If value.Length > 50 Then
                    ' GetCurrentMethod inside a property setter yields the accessor name,
                    ' set_ScanBatchQueueTypeKey, which the exception receives with the table name.
                    ' The throw comes before ValueChanged, so a rejected value leaves both the
                    ' field and change reporting untouched.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ' ValueChanged receives the untrimmed value, so it can differ from what is stored.
                ' For " A1 " the call reports the padded text, while the field becomes "A1".
                ValueChanged("ScanBatchQueueTypeKey", _ScanBatchQueueTypeKey, value)

                ' Trimming after the comparison means padding alone can count as a change. With
                ' "A1" stored, setting "A1 " passes the inequality test, calls ValueChanged and
                ' raises the event, yet the field still ends up holding "A1".
                _ScanBatchQueueTypeKey = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ScanBatchQueueTypeKeyChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string pattern as the key with a 500-character limit. A 501-character value throws
    ''' before anything changes, while 500 characters plus trailing spaces is also rejected because
    ''' the check precedes trimming.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description for the queue", MaxLength:=500S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ScanBatchQueueTypeDescription")> _
<Category("Database Fields")> _
<Description("Description for the queue")> _
Public Overridable Property ScanBatchQueueTypeDescription() As String
        Get
            Return _ScanBatchQueueTypeDescription
        End Get
        Set(ByVal value As String)
            If _ScanBatchQueueTypeDescription <> value Then
                If value.Length > 500 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("ScanBatchQueueTypeDescription", _ScanBatchQueueTypeDescription, value)

                _ScanBatchQueueTypeDescription = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ScanBatchQueueTypeDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer reference to the owning scan batch type. The setter does no existence check, so any
    ''' Int32, including 0 and negative values, is stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The BatchTypecode to which this queue is attached.", MaxLength:=4S, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ScanBatchTypeID")> _
<Category("Database Fields")> _
<Description("The BatchTypecode to which this queue is attached.")> _
Public Overridable Property ScanBatchTypeID() As Integer
        Get
            Return _ScanBatchTypeID
        End Get
        Set(ByVal value As Integer)
            If _ScanBatchTypeID <> value Then
                ValueChanged("ScanBatchTypeID", _ScanBatchTypeID, value)
                _ScanBatchTypeID = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ScanBatchTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Ordering value for the queue within its batch type. The setter accepts any Int32, so
    ''' duplicate or out-of-order numbers across queue types are not prevented by this class.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="order the queue should be entered", MaxLength:=4S, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence")> _
<Category("Database Fields")> _
<Description("order the queue should be entered")> _
Public Overridable Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            If _Sequence <> value Then
                ValueChanged("Sequence", _Sequence, value)
                _Sequence = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent SequenceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flags use the same compare, report, assign and raise steps with no validation.
    ''' Because the field starts False, setting False on a fresh object does nothing and raises no
    ''' event.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="flag to indicate if the queue should be used or not", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
<Category("Database Fields")> _
<Description("flag to indicate if the queue should be used or not")> _
Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            If _Active <> value Then
                ValueChanged("Active", _Active, value)
                _Active = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same 50-character limit and trimming as the key. The value is only stored; this class
    ''' performs no lookup against the rights table named in the description.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="the right name from tblRaight that a user is required to have access to in order to work in this queue", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RightName")> _
<Category("Database Fields")> _
<Description("the right name from tblRaight that a user is required to have access to in order to work in this queue")> _
Public Overridable Property RightName() As String
        Get
            Return _RightName
        End Get
        Set(ByVal value As String)
            If _RightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("RightName", _RightName, value)

                _RightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any Int16 is accepted, so values outside the 0 and 1 listed in the column description are
    ''' stored unchanged. Code that switches on ViewStyle has to cope with other numbers itself.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="The style that the images should be displayed.  0 = singleimage, 1 = casedocket", MaxLength:=2S, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="ViewStyle")> _
<Category("Database Fields")> _
<Description("The style that the images should be displayed.  0 = singleimage, 1 = casedocket")> _
Public Overridable Property ViewStyle() As Int16
        Get
            Return _ViewStyle
        End Get
        Set(ByVal value As Int16)
            If _ViewStyle <> value Then
                ValueChanged("ViewStyle", _ViewStyle, value)
                _ViewStyle = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ViewStyleChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like ViewStyle, this is stored as Int16 without a range check: 2 or -1 would be kept exactly
    ''' as assigned, and only 0 and 1 have a meaning in the column description.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration describing how the case number should be displayed in the grid.  0 = Split (year/sequence/courttype/casetype all in separate columns) 1 = Single (entire casenumber in one field)", MaxLength:=2S, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="CaseNumberFormat")> _
<Category("Database Fields")> _
<Description("Enumeration describing how the case number should be displayed in the grid.  0 = Split (year/sequence/courttype/casetype all in separate columns) 1 = Single (entire casenumber in one field)")> _
Public Overridable Property CaseNumberFormat() As Int16
        Get
            Return _CaseNumberFormat
        End Get
        Set(ByVal value As Int16)
            If _CaseNumberFormat <> value Then
                ValueChanged("CaseNumberFormat", _CaseNumberFormat, value)
                _CaseNumberFormat = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent CaseNumberFormatChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the flag is stored here. The comparison against Sequence described in the column text
    ''' is not performed by this class, so that logic depends on code that reads both values.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that the user must view every image before the queue can be considered complete.  This will cause every image to have a red flag when the queue is started, and the red flag will change to green when the image is viewed.  The state will be kept in tbldocument.BatchMode (int).  This integer will be set to the sequence  of the queuetype when it is viewed.  In other words, if the batchmode of the cdocument is less than the queuetype.sequence then a red flag should be displayed, otherwise a green flag will be displayed.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireViewEveryImage")> _
<Category("Database Fields")> _
<Description("Flag to indicate that the user must view every image before the queue can be considered complete.  This will cause every image to have a red flag when the queue is started, and the red flag will change to green when the image is viewed.  The state will be kept in tbldocument.BatchMode (int).  This integer will be set to the sequence  of the queuetype when it is viewed.  In other words, if the batchmode of the cdocument is less than the queuetype.sequence then a red flag should be displayed, otherwise a green flag will be displayed.")> _
Public Overridable Property RequireViewEveryImage() As Boolean
        Get
            Return _RequireViewEveryImage
        End Get
        Set(ByVal value As Boolean)
            If _RequireViewEveryImage <> value Then
                ValueChanged("RequireViewEveryImage", _RequireViewEveryImage, value)
                _RequireViewEveryImage = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RequireViewEveryImageChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each permission flag in this block is paired with a right-name string property that is
    ''' validated and trimmed on its own. Setting one never changes the other, so a flag can be True
    ''' while its right name is empty.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate the scanning a batch of images is allowed or denied.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ScanImages")> _
<Category("Database Fields")> _
<Description("Flag to indicate the scanning a batch of images is allowed or denied.")> _
Public Overridable Property ScanImages() As Boolean
        Get
            Return _ScanImages
        End Get
        Set(ByVal value As Boolean)
            If _ScanImages <> value Then
                ValueChanged("ScanImages", _ScanImages, value)
                _ScanImages = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ScanImagesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Right-name fields accept an empty string, and String.Empty is also their starting value, so
    ''' an unset right name and one cleared by a caller cannot be told apart from the stored value.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ScanImagesRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property ScanImagesRightName() As String
        Get
            Return _ScanImagesRightName
        End Get
        Set(ByVal value As String)
            If _ScanImagesRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("ScanImagesRightName", _ScanImagesRightName, value)

                _ScanImagesRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ScanImagesRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rescanning is controlled separately from ScanImages; both flags can hold any combination,
    ''' since neither setter inspects the other.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if the rescanning of a single image is allowed or denied.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RescanImages")> _
<Category("Database Fields")> _
<Description("Flag to indicate if the rescanning of a single image is allowed or denied.")> _
Public Overridable Property RescanImages() As Boolean
        Get
            Return _RescanImages
        End Get
        Set(ByVal value As Boolean)
            If _RescanImages <> value Then
                ValueChanged("RescanImages", _RescanImages, value)
                _RescanImages = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RescanImagesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 50-character limit counts leading and trailing spaces, so a right name that only fits
    ''' after trimming is still rejected with the exception rather than shortened.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RescanImagesRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property RescanImagesRightName() As String
        Get
            Return _RescanImagesRightName
        End Get
        Set(ByVal value As String)
            If _RescanImagesRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("RescanImagesRightName", _RescanImagesRightName, value)

                _RescanImagesRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RescanImagesRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of RemoveImages and its right name; enabling adding images places no
    ''' requirement on the removal settings.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if adding images to the batch is allowed or denied.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AddImages")> _
<Category("Database Fields")> _
<Description("Flag to indicate if adding images to the batch is allowed or denied.")> _
Public Overridable Property AddImages() As Boolean
        Get
            Return _AddImages
        End Get
        Set(ByVal value As Boolean)
            If _AddImages <> value Then
                ValueChanged("AddImages", _AddImages, value)
                _AddImages = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent AddImagesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with the other right names, the exception names the accessor set_AddImagesRightName,
    ''' which identifies the rejected column without passing a column name explicitly.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AddImagesRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property AddImagesRightName() As String
        Get
            Return _AddImagesRightName
        End Get
        Set(ByVal value As String)
            If _AddImagesRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("AddImagesRightName", _AddImagesRightName, value)

                _AddImagesRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent AddImagesRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean column with no validation; the change event fires only when the stored value
    ''' actually flips between True and False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if removing images from the batch is allowed or denied.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RemoveImages")> _
<Category("Database Fields")> _
<Description("Flag to indicate if removing images from the batch is allowed or denied.")> _
Public Overridable Property RemoveImages() As Boolean
        Get
            Return _RemoveImages
        End Get
        Set(ByVal value As Boolean)
            If _RemoveImages <> value Then
                ValueChanged("RemoveImages", _RemoveImages, value)
                _RemoveImages = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RemoveImagesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing here while a right name is stored throws from the Length call, not the
    ''' length exception, because the null passes the inequality test first.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RemoveImagesRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property RemoveImagesRightName() As String
        Get
            Return _RemoveImagesRightName
        End Get
        Set(ByVal value As String)
            If _RemoveImagesRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("RemoveImagesRightName", _RemoveImagesRightName, value)

                _RemoveImagesRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RemoveImagesRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent flag like the other permissions; no setter in this class derives it from, or
    ''' pushes it into, any other column.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if redacting images is allowed or denied.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RedactImages")> _
<Category("Database Fields")> _
<Description("Flag to indicate if redacting images is allowed or denied.")> _
Public Overridable Property RedactImages() As Boolean
        Get
            Return _RedactImages
        End Get
        Set(ByVal value As Boolean)
            If _RedactImages <> value Then
                ValueChanged("RedactImages", _RedactImages, value)
                _RedactImages = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RedactImagesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' A padded right name such as " X " is reported to ValueChanged as given but stored as "X", so
    ''' a later assignment of "X" is seen as unchanged and raises nothing.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RedactImagesRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property RedactImagesRightName() As String
        Get
            Return _RedactImagesRightName
        End Get
        Set(ByVal value As String)
            If _RedactImagesRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("RedactImagesRightName", _RedactImagesRightName, value)

                _RedactImagesRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent RedactImagesRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Docket creation is a separate flag from EditDockets and EditDocketInfo. Any of the three can
    ''' be enabled without the others, since none of the setters checks the rest.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if single images can be combined to other images to create a group of images...ie a docket", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CreateDockets")> _
<Category("Database Fields")> _
<Description("Flag to indicate if single images can be combined to other images to create a group of images...ie a docket")> _
Public Overridable Property CreateDockets() As Boolean
        Get
            Return _CreateDockets
        End Get
        Set(ByVal value As Boolean)
            If _CreateDockets <> value Then
                ValueChanged("CreateDockets", _CreateDockets, value)
                _CreateDockets = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDocketsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Trimmed on storage like every string column; an all-space value becomes an empty string and
    ''' so reads back like an unset right name.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CreateDocketsRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property CreateDocketsRightName() As String
        Get
            Return _CreateDocketsRightName
        End Get
        Set(ByVal value As String)
            If _CreateDocketsRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("CreateDocketsRightName", _CreateDocketsRightName, value)

                _CreateDocketsRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDocketsRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored without regard to CreateDockets; a queue type may allow editing dockets while
    ''' disallowing their creation, as far as this class is concerned.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if this queue allows or denies the editing of dockets that have been created.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="EditDockets")> _
<Category("Database Fields")> _
<Description("Flag to indicate if this queue allows or denies the editing of dockets that have been created.")> _
Public Overridable Property EditDockets() As Boolean
        Get
            Return _EditDockets
        End Get
        Set(ByVal value As Boolean)
            If _EditDockets <> value Then
                ValueChanged("EditDockets", _EditDockets, value)
                _EditDockets = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent EditDocketsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same check and trim sequence; if the length check throws, the previous right name stays in
    ''' place and no change is reported.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EditDocketsRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property EditDocketsRightName() As String
        Get
            Return _EditDocketsRightName
        End Get
        Set(ByVal value As String)
            If _EditDocketsRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("EditDocketsRightName", _EditDocketsRightName, value)

                _EditDocketsRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent EditDocketsRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column stored as given; which docket fields it governs is described only in the
    ''' column text and is not enforced here.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if this queuetype allows or denied the editing of docket info (docketdate,dockettext,casenumber)", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="EditDocketInfo")> _
<Category("Database Fields")> _
<Description("Flag to indicate if this queuetype allows or denied the editing of docket info (docketdate,dockettext,casenumber)")> _
Public Overridable Property EditDocketInfo() As Boolean
        Get
            Return _EditDocketInfo
        End Get
        Set(ByVal value As Boolean)
            If _EditDocketInfo <> value Then
                ValueChanged("EditDocketInfo", _EditDocketInfo, value)
                _EditDocketInfo = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent EditDocketInfoChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the standard string setter: compare, length check on the untrimmed value, report,
    ''' trim and store, then raise the event.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EditDocketInfoRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property EditDocketInfoRightName() As String
        Get
            Return _EditDocketInfoRightName
        End Get
        Set(ByVal value As String)
            If _EditDocketInfoRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("EditDocketInfoRightName", _EditDocketInfoRightName, value)

                _EditDocketInfoRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent EditDocketInfoRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whether a batch can be finalized is only recorded here; the class does not check that the
    ''' other settings or the completion query allow it.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if this queuetype allows or denies the finalization of a batch.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="FinalizeBatch")> _
<Category("Database Fields")> _
<Description("Flag to indicate if this queuetype allows or denies the finalization of a batch.")> _
Public Overridable Property FinalizeBatch() As Boolean
        Get
            Return _FinalizeBatch
        End Get
        Set(ByVal value As Boolean)
            If _FinalizeBatch <> value Then
                ValueChanged("FinalizeBatch", _FinalizeBatch, value)
                _FinalizeBatch = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent FinalizeBatchChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The final right-name column in this block; the same 50-character literal and trimming apply
    ''' as for the other seven right names.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name if applicable", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FinalizeBatchRightName")> _
<Category("Database Fields")> _
<Description("Right Name if applicable")> _
Public Overridable Property FinalizeBatchRightName() As String
        Get
            Return _FinalizeBatchRightName
        End Get
        Set(ByVal value As String)
            If _FinalizeBatchRightName <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("FinalizeBatchRightName", _FinalizeBatchRightName, value)

                _FinalizeBatchRightName = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent FinalizeBatchRightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 50 characters like the key. The outcome strings described in the column text come
    ''' from the query itself, and this property checks neither the key's existence nor the query's
    ''' result.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The queryKey from tblQuery that needs to be executed in order to decide if the queue is complete.  Returns (string) 'Queue Complete' if done or the problems that exist (string) if not done.  The problems that exist will be displayed to the user.", MaxLength:=50S, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="QueueCompleteQueryKey")> _
<Category("Database Fields")> _
<Description("The queryKey from tblQuery that needs to be executed in order to decide if the queue is complete.  Returns (string) 'Queue Complete' if done or the problems that exist (string) if not done.  The problems that exist will be displayed to the user.")> _
Public Overridable Property QueueCompleteQueryKey() As String
        Get
            Return _QueueCompleteQueryKey
        End Get
        Set(ByVal value As String)
            If _QueueCompleteQueryKey <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("QueueCompleteQueryKey", _QueueCompleteQueryKey, value)

                _QueueCompleteQueryKey = value.Trim

                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent QueueCompleteQueryKeyChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The field starts False for new objects and changes only through this setter or direct writes
    ''' to the protected field by a derived class.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to show the image control.", MaxLength:=1S, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="ShowImageControl")> _
<Category("Database Fields")> _
<Description("Flag to indicate whether or not to show the image control.")> _
Public Overridable Property ShowImageControl() As Boolean
        Get
            Return _ShowImageControl
        End Get
        Set(ByVal value As Boolean)
            If _ShowImageControl <> value Then
                ValueChanged("ShowImageControl", _ShowImageControl, value)
                _ShowImageControl = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ShowImageControlChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not printing a docket label is allowed.", MaxLength:=1S, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowPrintDocketLabel")> _
<Category("Database Fields")> _
<Description("Flag to indicate whether or not printing a docket label is allowed.")> _
Public Overridable Property AllowPrintDocketLabel() As Boolean
        Get
            Return _AllowPrintDocketLabel
        End Get
        Set(ByVal value As Boolean)
            If _AllowPrintDocketLabel <> value Then
                ValueChanged("AllowPrintDocketLabel", _AllowPrintDocketLabel, value)
                _AllowPrintDocketLabel = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent AllowPrintDocketLabelChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of AllowPrintDocketLabel. The setter neither requires nor changes that
    ''' flag, so the dependency in the column description must be applied by the code that reads
    ''' both values.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true and AllowPrintDocketLabel = true then print the label without prompt or action by user.", MaxLength:=1S, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoPrintDocketLabel")> _
<Category("Database Fields")> _
<Description("If true and AllowPrintDocketLabel = true then print the label without prompt or action by user.")> _
Public Overridable Property AutoPrintDocketLabel() As Boolean
        Get
            Return _AutoPrintDocketLabel
        End Get
        Set(ByVal value As Boolean)
            If _AutoPrintDocketLabel <> value Then
                ValueChanged("AutoPrintDocketLabel", _AutoPrintDocketLabel, value)
                _AutoPrintDocketLabel = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent AutoPrintDocketLabelChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the flag is kept; no image count or expected count is stored or compared by this class.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to verify the expected images to the image count.", MaxLength:=1S, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="VerifyImageCount")> _
<Category("Database Fields")> _
<Description("Flag to indicate whether or not to verify the expected images to the image count.")> _
Public Overridable Property VerifyImageCount() As Boolean
        Get
            Return _VerifyImageCount
        End Get
        Set(ByVal value As Boolean)
            If _VerifyImageCount <> value Then
                ValueChanged("VerifyImageCount", _VerifyImageCount, value)
                _VerifyImageCount = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent VerifyImageCountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given. The court type dependency mentioned in the column text is not consulted
    ''' here, so True does not by itself mean reference numbers are assigned.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not dockets in this queue should receive referencenumbers (dependent upon courttype.usedocketreferencenumbers of course).", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AssignReferenceNumbers")> _
<Category("Database Fields")> _
<Description("Flag to indicate whether or not dockets in this queue should receive referencenumbers (dependent upon courttype.usedocketreferencenumbers of course).")> _
Public Overridable Property AssignReferenceNumbers() As Boolean
        Get
            Return _AssignReferenceNumbers
        End Get
        Set(ByVal value As Boolean)
            If _AssignReferenceNumbers <> value Then
                ValueChanged("AssignReferenceNumbers", _AssignReferenceNumbers, value)
                _AssignReferenceNumbers = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent AssignReferenceNumbersChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain display setting with no validation; its event lets bound screens react when the value
    ''' changes outside population.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to automatically display the case search screen when entering edit in the casenumber field.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AutoDisplayCaseSearch")> _
<Category("Database Fields")> _
<Description("Flag to indicate whether or not to automatically display the case search screen when entering edit in the casenumber field.")> _
Public Overridable Property AutoDisplayCaseSearch() As Boolean
        Get
            Return _AutoDisplayCaseSearch
        End Get
        Set(ByVal value As Boolean)
            If _AutoDisplayCaseSearch <> value Then
                ValueChanged("AutoDisplayCaseSearch", _AutoDisplayCaseSearch, value)
                _AutoDisplayCaseSearch = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent AutoDisplayCaseSearchChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the setting is stored; this class contains no check-in or check-out logic that the flag
    ''' could switch off.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not multiple users are allowed to edit batch.  When set to true, program ignores check-in/check-out mechanism.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowMultiUser")> _
<Category("Database Fields")> _
<Description("Flag to indicate whether or not multiple users are allowed to edit batch.  When set to true, program ignores check-in/check-out mechanism.")> _
Public Overridable Property AllowMultiUser() As Boolean
        Get
            Return _AllowMultiUser
        End Get
        Set(ByVal value As Boolean)
            If _AllowMultiUser <> value Then
                ValueChanged("AllowMultiUser", _AllowMultiUser, value)
                _AllowMultiUser = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent AllowMultiUserChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the usual pattern; queues that take their settings from this type read
    ''' the value through this property.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Controls hiding or showing the current case file location for any ScanBatchQueue that inherits from this QueueType.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowCaseFileLocation")> _
<Category("Database Fields")> _
<Description("Controls hiding or showing the current case file location for any ScanBatchQueue that inherits from this QueueType.")> _
Public Overridable Property ShowCaseFileLocation() As Boolean
        Get
            Return _ShowCaseFileLocation
        End Get
        Set(ByVal value As Boolean)
            If _ShowCaseFileLocation <> value Then
                ValueChanged("ShowCaseFileLocation", _ShowCaseFileLocation, value)
                _ShowCaseFileLocation = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ShowCaseFileLocationChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Audit values are ordinary settable properties here, with ValueChanged calls and change
    ''' events like any other column, and no code in this class fills them automatically.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4S, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
<Category("Database Fields")> _
<Description("Party ID that created this record.")> _
Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date comparison uses DateTime equality, so a difference of a single tick counts as a change.
    ''' Date.MinValue stays in place until a value is assigned, which lets callers test for an unset
    ''' date against it.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8S, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
<Category("Database Fields")> _
<Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreateByUserID, this defaults to 0 and is never updated by this class when other
    ''' properties change; keeping it current is up to the caller.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4S, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
<Category("Database Fields")> _
<Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not refreshed when other columns change. A row edited through these setters keeps its
    ''' previous ModifyDate until the value is assigned explicitly.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8S, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
<Category("Database Fields")> _
<Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not clear the flag on other queue types of the same batch type, so the
    ''' single-queue rule in the column description is not enforced by this object.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="When checked, this queue will be the only queue in the scanbatchtype where stamping will occur.  An action will be available to 'Stamp All Images'", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="StampAllImagesInThisQueue")> _
<Category("Database Fields")> _
<Description("When checked, this queue will be the only queue in the scanbatchtype where stamping will occur.  An action will be available to 'Stamp All Images'")> _
Public Overridable Property StampAllImagesInThisQueue() As Boolean
        Get
            Return _StampAllImagesInThisQueue
        End Get
        Set(ByVal value As Boolean)
            If _StampAllImagesInThisQueue <> value Then
                ValueChanged("StampAllImagesInThisQueue", _StampAllImagesInThisQueue, value)
                _StampAllImagesInThisQueue = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent StampAllImagesInThisQueueChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last column property; the setter is the plain Boolean pattern with no dependency on
    ''' AssignReferenceNumbers.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Setting to indicate whether or not to show the reference number field.", MaxLength:=1S, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowReferenceNumberField")> _
<Category("Database Fields")> _
<Description("Setting to indicate whether or not to show the reference number field.")> _
Public Overridable Property ShowReferenceNumberField() As Boolean
        Get
            Return _ShowReferenceNumberField
        End Get
        Set(ByVal value As Boolean)
            If _ShowReferenceNumberField <> value Then
                ValueChanged("ShowReferenceNumberField", _ShowReferenceNumberField, value)
                _ShowReferenceNumberField = value
                'If Populating then don't set the object to dirty
                If Not _bSuppressDirty Then
                    RaiseEvent ShowReferenceNumberFieldChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region "Disposed Code"
    ''' <summary>
    ''' Base disposal runs first, then the instance global reference is dropped. Afterwards
    ''' GlobalClass falls back to GlobalsShared instead of returning Nothing, while _DB_ is left to
    ''' the base class.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
    End Sub
#End Region


End Class
