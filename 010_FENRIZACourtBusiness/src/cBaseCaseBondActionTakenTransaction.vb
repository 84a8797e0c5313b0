' Defines the abstract base for one row of the bond action taken transaction table, with a backing
' field, a typed property and a change event for each column. Every column setter follows the same
' path. It returns early when the value is unchanged. Otherwise it passes the column name with the
' old and new values to ValueChanged from the base item class, stores the value, and raises that
' column's event unless _bSuppressDirty is set. The database and global object are chosen at
' construction, where a null or already shared argument means the shared instance is used, and
' Init runs last in both constructors. The ID property reads and writes the same primary key field
' as CaseBondActionTakenTransactionID, but without any change tracking.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection
Imports ElvaRo.MaxLengthExceededException
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region "Table Class Module"
''' <summary>
''' The attribute names tblCaseBondActionTakenTransaction as the backing table, along with the item
''' and collection class names cCaseBondActionTakenTransaction and cCaseBondActionTakenTransactions.
''' Because this class is MustInherit, instances are always of a derived class.
''' </summary>
<Serializable(), _
    FENRIZATableInfo("tblCaseBondActionTakenTransaction", _
    "Stores info concerning the transactions created/reversed for a bond action taken.", _
    FENRIZATableInfo.eClassType.ClassAndCollection, _
    FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, _
    ExcludeModify:=False, _
    SingleClassName:="cCaseBondActionTakenTransaction", _
    CollectionClassName:="cCaseBondActionTakenTransactions", _
    IsAdminClass:=False, _
    HasGlobalPointer:=True, _
    IsSettingsClass:=False), _
    Category("Foreign Parents"), _
    Description("Stores info concerning the transactions created/reversed for a bond action taken. - Individual Row Class for the tblCaseBondActionTakenTransaction Table")> _
Public MustInherit Class cBaseCaseBondActionTakenTransaction
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Class Interface"

#Region "Class Members"

    ''' <summary>
    ''' Holds a global object only when the constructor received one distinct from the shared
    ''' instance. Nothing here means GlobalClass falls back to the shared global.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' The backing fields start at 0, an empty string, False or Date.MinValue, so a new item reads
    ''' those values until they are set. Because the setters compare against the current value,
    ''' assigning the same default raises no event.
    ''' </summary>
    Protected _CaseBondActionTakenTransactionID As Integer = 0
    Protected _CaseBondActionTakenID As Integer = 0
    Protected _TransactionID As Integer = 0
    Protected _Description As String = String.Empty
    Protected _CheckID As Integer = 0
    Protected _CheckDetailID As Integer = 0
    Protected _Reversed As Boolean = False
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' CreateDate and ModifyDate begin at Date.MinValue even though their column attributes record
    ''' a getdate() server default. The in-memory value does not reflect that default until it is
    ''' assigned.
    ''' </summary>
    Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = Date.MinValue

    ''' <summary>
    ''' Returns the global object of this item, or the shared global object if none was given.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is resolved on every read rather than cached. An item without its own
            ' global therefore follows whatever CourtDataLayer.GlobalsShared holds at that moment,
            ' including after Dispose has cleared the field.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Create a new instance of the cCaseBondActionTakenTransaction class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-null global that is not already the shared instance is kept. Passing Nothing
        ' or GlobalsShared leaves _GlobalClass empty, so GlobalClass returns the shared object.
        If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' The same rule applies to the database: _DB_ is set only for a non-null database other
        ' than DataBaseShared, after the base constructor has already received pDB.
        If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
        ' Init runs after the global and database fields are settled, so the flags it sets are the
        ' last state written by construction.
        Call Init()
    End Sub
    ''' <summary>
    ''' Create a new instance of the cCaseBondActionTakenTransaction class.
    ''' </summary>
    Public Sub New()
        ' The parameterless form keeps no global or database on this class, so GlobalClass returns
        ' the shared global. It still calls Init, so both constructors leave _HasChildTable the
        ' same.
        MyBase.New()
        Call Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' _HasChildTable is assigned after MyBase.Init, so this row type reports no child table
        ' whatever the base initialization set.
        _HasChildTable = False
    End Sub
#End Region

#Region "FENRIZABaseClassItem Object Overrides"
    ''' <summary>
    ''' This Readonly property returns the parent collection(ParentCaseBondActionTakenTransactions) from this cCaseBondActionTakenTransaction object.
    ''' </summary>
    ''' <value>The parent collection cCaseBondActionTakenTransactions to which this cCaseBondActionTakenTransaction belongs.</value>
    ''' <returns>Returns the parent collection cCaseBondActionTakenTransactions to which this cCaseBondActionTakenTransaction belongs.</returns>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseBondActionTakenTransactions() As cCaseBondActionTakenTransactions
        Get
            ' DirectCast returns Nothing when there is no parent collection, and throws
            ' InvalidCastException when the parent is a collection of another type.
            Return DirectCast(Me.ParentCollection, cCaseBondActionTakenTransactions)
        End Get
    End Property

    ''' <summary>
    ''' Abstract method to be used by all child classes as the item's unique identifier.
    ''' </summary>
    ''' <value>The Unique Integer ID of this object.</value>
    ''' <returns>Returns an Integer Value</returns>
    Public Overrides Property ID() As Integer
        Get
            ' ID shares the primary key field with CaseBondActionTakenTransactionID, but its
            ' setter writes the field directly, with no ValueChanged call and no
            ' CaseBondActionTakenTransactionIDChanged event. Assigning 7 through ID is therefore
            ' invisible to change tracking and listeners, while assigning 7 through
            ' CaseBondActionTakenTransactionID is recorded and announced.
            Return _CaseBondActionTakenTransactionID
        End Get
        Set(ByVal Value As Integer)
            _CaseBondActionTakenTransactionID = Value
        End Set
    End Property
#End Region

#End Region

#Region "Field Change Events"

    ''' <summary>
    ''' Each column has one event named after it with a Changed suffix. The matching setter raises
    ''' it only after the new value is stored and only when _bSuppressDirty is False. Handlers
    ''' receive EventArgs.Empty, so they must read the new value from the sender.
    ''' </summary>
    <Description("Event fired when the value in the """ & "CaseBondActionTakenTransactionID""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event CaseBondActionTakenTransactionIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "CaseBondActionTakenID""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event CaseBondActionTakenIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "TransactionID""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event TransactionIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "Description""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler

    <Description("Event fired when the value in the """ & "CheckID""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event CheckIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "CheckDetailID""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event CheckDetailIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "Reversed""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event ReversedChanged As EventHandler

    <Description("Event fired when the value in the """ & "CreateByUserID""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "CreateDate""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the """ & "ModifyByUserID""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "ModifyDate""" & " property changes."), _
        Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler


#End Region

#Region "Database Fields"

    ''' <summary>
    ''' Primary key/identity field for tblCaseBondActionTakenTransaction.
    ''' </summary>
    ''' <value>Primary key. </value>
    ''' <returns>Integer Value, MaxLength=4, DataBase Column Type=int</returns>
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseBondActionTakenTransaction.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondActionTakenTransactionID"), _
        Category("Database Fields"), _
        Description("Primary key/identity field for tblCaseBondActionTakenTransaction.")> _
    Public Overridable Property CaseBondActionTakenTransactionID() As Integer
        Get
            Return _CaseBondActionTakenTransactionID
        End Get
        Set(ByVal Value As Integer)
            ' The inequality test makes repeated assignments of the same key a no-op, so
            ' ValueChanged and the event run only on real changes.
            If _CaseBondActionTakenTransactionID <> Value Then
                ' ValueChanged is called before the field is written, so it receives the prior
                ' value as old and the incoming value as new. If the store came first, both
                ' arguments would carry the new value.
                ValueChanged("CaseBondActionTakenTransactionID", _CaseBondActionTakenTransactionID, Value)
                _CaseBondActionTakenTransactionID = Value
                ' _bSuppressDirty only silences the event. ValueChanged above still runs and the
                ' field is still updated.
                If Not _bSuppressDirty Then
                    RaiseEvent CaseBondActionTakenTransactionIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblCaseBondActionTaken to which this record is related.
    ''' </summary>
    ''' <value>Integer Value</value>
    ''' <returns>Integer Value, MaxLength=4, DataBase Column Type=int</returns>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseBondActionTaken to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondActionTakenID"), _
        Category("Database Fields"), _
        Description("ID from tblCaseBondActionTaken to which this record is related.")> _
    Public Overridable Property CaseBondActionTakenID() As Integer
        Get
            Return _CaseBondActionTakenID
        End Get
        Set(ByVal Value As Integer)
            ' Links this row to its bond action taken, using the same compare, record, store and
            ' raise sequence as the primary key; 0 remains the unset value.
            If _CaseBondActionTakenID <> Value Then
                ValueChanged("CaseBondActionTakenID", _CaseBondActionTakenID, Value)
                _CaseBondActionTakenID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseBondActionTakenIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblTransaction.  This record was created during this bond action.
    ''' </summary>
    ''' <value>Integer Value</value>
    ''' <returns>Integer Value, MaxLength=4, DataBase Column Type=int</returns>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblTransaction.  This record was created during this bond action.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionID"), _
        Category("Database Fields"), _
        Description("ID from tblTransaction.  This record was created during this bond action.")> _
    Public Overridable Property TransactionID() As Integer
        Get
            Return _TransactionID
        End Get
        Set(ByVal Value As Integer)
            ' The transaction link follows the same pattern: assigning the current value, for
            ' example 0 on a new item, neither records a change nor raises TransactionIDChanged.
            If _TransactionID <> Value Then
                ValueChanged("TransactionID", _TransactionID, Value)
                _TransactionID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Description of what the transaction did. (transfer money,check,pay fees)
    ''' </summary>
    ''' <value>String Value, MaxLength=50</value>
    ''' <returns>String Value, MaxLength=50, DataBase Column Type=varchar</returns>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Description of what the transaction did. (transfer money,check,pay fees)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
        Category("Database Fields"), _
        Description("Description of what the transaction did. (transfer money,check,pay fees)")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as an empty string, so assigning Nothing while
            ' the field is empty is a no-op. Assigning Nothing while the field holds text passes
            ' this test and then reaches Value.Length, which throws a NullReferenceException.
            If _Description <> Value Then
                ' The 50-character limit matches the varchar(50) column and is checked before
                ' trimming. A 48-character text with three trailing spaces is 51 characters, so it
                ' throws the max-length exception even though the trimmed 48 characters would fit.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the untrimmed value, while the field stores the trimmed
                ' one. With the field holding "abc", assigning "abc " passes the inequality test,
                ' records a change from "abc" to "abc ", stores "abc" again and still raises
                ' DescriptionChanged.
                ValueChanged("Description", _Description, Value)
                _Description = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblcheck to which this transaction is a part.
    ''' </summary>
    ''' <value>Integer Value</value>
    ''' <returns>Integer Value, MaxLength=4, DataBase Column Type=int</returns>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblcheck to which this transaction is a part.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckID"), _
        Category("Database Fields"), _
        Description("ID from tblcheck to which this transaction is a part.")> _
    Public Overridable Property CheckID() As Integer
        Get
            Return _CheckID
        End Get
        Set(ByVal Value As Integer)
            ' CheckID and CheckDetailID are set independently. Nothing in this class checks that
            ' the detail belongs to the check, and 0 stays as the unset value for both.
            If _CheckID <> Value Then
                ValueChanged("CheckID", _CheckID, Value)
                _CheckID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CheckIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblCheckDetail that has this TransactionID.
    ''' </summary>
    ''' <value>Integer Value</value>
    ''' <returns>Integer Value, MaxLength=4, DataBase Column Type=int</returns>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblCheckDetail that has this TransactionID.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckDetailID"), _
        Category("Database Fields"), _
        Description("ID from tblCheckDetail that has this TransactionID.")> _
    Public Overridable Property CheckDetailID() As Integer
        Get
            Return _CheckDetailID
        End Get
        Set(ByVal Value As Integer)
            If _CheckDetailID <> Value Then
                ValueChanged("CheckDetailID", _CheckDetailID, Value)
                _CheckDetailID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CheckDetailIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Flag to indicate that this transaction has been reversed. 
    ''' </summary>
    ''' <value>Boolean Value</value>
    ''' <returns>Boolean Value, MaxLength=1, DataBase Column Type=bit</returns>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that this transaction has been reversed. ", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Reversed"), _
        Category("Database Fields"), _
        Description("Flag to indicate that this transaction has been reversed. ")> _
    Public Overridable Property Reversed() As Boolean
        Get
            Return _Reversed
        End Get
        Set(ByVal Value As Boolean)
            ' Setting the flag to its current value, for example True on a row already marked
            ' reversed, records nothing and raises no ReversedChanged event.
            If _Reversed <> Value Then
                ValueChanged("Reversed", _Reversed, Value)
                _Reversed = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ReversedChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>Integer Value</value>
    ''' <returns>Integer Value, MaxLength=4, DataBase Column Type=int</returns>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
        Category("Database Fields"), _
        Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The column attribute records a server default of 0, which matches this field's
            ' initial value, so an unset creator reads 0 in memory.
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
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>Date Value</value>
    ''' <returns>Date Value, MaxLength=8, DataBase Column Type=datetime</returns>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
        Category("Database Fields"), _
        Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares ticks. Reassigning the same instant is a no-op, while a
            ' value one tick later counts as a change and raises CreateDateChanged.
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
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Integer Value</value>
    ''' <returns>Integer Value, MaxLength=4, DataBase Column Type=int</returns>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
        Category("Database Fields"), _
        Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The modifier ID is tracked like the creator ID, and the attribute records the same
            ' server default of 0.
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
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>Date Value</value>
    ''' <returns>Date Value, MaxLength=8, DataBase Column Type=datetime</returns>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
        Category("Database Fields"), _
        Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' As with CreateDate, a new item reads Date.MinValue here until a value is assigned,
            ' and the first assignment of any other date raises ModifyDateChanged.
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

#Region "Class Methods"
    ''' <summary>
    ''' Properly cleans up the cCaseBondActionTakenTransaction object before it is destroyed by the .NET Framework
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base cleanup runs first, and then the item's own global reference is dropped.
        ' Afterwards GlobalClass on a disposed item returns CourtDataLayer.GlobalsShared rather
        ' than Nothing.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class 'cBaseCaseBondActionTakenTransaction

#End Region 'Table Class Module
