Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblCheck: one field per column that cCheck and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCheck", _
              "tblCheck", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCheck", _
              CollectionClassName:="cChecks", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblCheck Table")> _
Public MustInherit Class cBaseCheck
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when the constructor was given one other than GlobalsShared; otherwise
    ''' it stays Nothing. The CheckApprovals and CheckDetails getters pass this field itself, not
    ''' GlobalClass, so their collections get Nothing whenever this instance relies on the shared
    ''' object.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backs both ID and CheckID. The child collection getters treat 0, the starting value, or any
    ''' negative value as a check with no rows to load.
    ''' </summary>
    Protected _CheckID As Integer = 0
    ''' <summary>
    ''' String columns start as String.Empty. VB's &lt;&gt; treats Nothing and String.Empty as
    ''' equal, so assigning Nothing to a fresh instance is no change and the field keeps
    ''' String.Empty. Assigning Nothing over a non-empty value is a change and stores Nothing.
    ''' </summary>
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _CheckAccountID As Integer = 0
    ''' <summary>
    ''' CheckAmount starts at 0D. Its setter compares by numeric value, so 0D and 0.00D are the same
    ''' amount.
    ''' </summary>
    Protected _CheckAmount As Decimal = 0D
    ''' <summary>
    ''' Date columns start at Date.MinValue, and assigning that value to a fresh instance records
    ''' nothing.
    ''' </summary>
    Protected _CheckDate As Date = Date.MinValue
    Protected _CheckName As String = String.Empty
    Protected _CheckNumber As String = String.Empty
    Protected _City As String = String.Empty
    Protected _CombineToCheckID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _CreateByUserID As Integer = 0
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _DisapproveReason As String = String.Empty
    ''' <summary>
    ''' Boolean columns start at False, so assigning False to a fresh instance is no change and
    ''' raises no event.
    ''' </summary>
    Protected _DisburseImmediately As Boolean = False
    Protected _DueDate As Date = Date.MinValue
    Protected _PartyID As Integer = 0
    Protected _PrintApproval As Boolean = False
    Protected _ReIssueCheckID As Integer = 0
    Protected _ReconcileDate As Date = Date.MinValue
    Protected _ReconcilePayDate As Date = Date.MinValue
    Protected _SplitFromCheckID As Integer = 0
    Protected _State As String = String.Empty
    Protected _VoidByUserID As Integer = 0
    Protected _VoidDate As Date = Date.MinValue
    Protected _Zip As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the instance's own cGlobal when one was stored, else GlobalsShared. It
            ' yields Nothing only when both are Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' Passes pDB to the base constructor first, then keeps pDB and pGlobal on the instance only
    ''' when they differ from the shared objects. Init is called last so it sees both fields already
    ''' set.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Example: New(db, GlobalsShared) leaves _GlobalClass as Nothing. GlobalClass still
        ' returns GlobalsShared, but CheckApprovals and CheckDetails are built with Nothing for
        ' their cGlobal.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' A Nothing or shared pDB leaves _DB_ as the base constructor left it. _DB_ is what each
        ' child collection getter passes to its new collection.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' Builds an instance with no cGlobal of its own. GlobalClass therefore returns GlobalsShared,
    ''' and Init runs right after the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentChecks() As cChecks
        Get
            ' Casts ParentCollection to cChecks. The result is Nothing when there is no parent
            ' collection, and CType throws InvalidCastException when the parent is another
            ' collection type.
            Return CType(Me.ParentCollection, cChecks)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as CheckID.
            Return _CheckID
        End Get
        Set(ByVal Value As Integer)
            ' Assigns the key without comparing, without calling ValueChanged and without raising
            ' CheckIDChanged. A key set this way is not passed to ValueChanged, while one set
            ' through CheckID is.
            _CheckID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CheckID" field changes.</summary>
    Public Event CheckIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="CheckID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckID")> _
    Public Overridable Property CheckID() As Integer
        Get
            Return _CheckID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values leave everything untouched. Otherwise ValueChanged must receive the old
            ' value before the field is overwritten, since that value is lost after the
            ' assignment. _bSuppressDirty only stops the event; the field and ValueChanged are
            ' still updated. Every column setter below follows this order.
            If _CheckID <> Value Then
                Me.ValueChanged("CheckID", _CheckID, Value)
                _CheckID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CheckIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address1" field changes.</summary>
    Public Event Address1Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Address1", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
    Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(ByVal Value As String)
            ' Example: with Address1 "Main", setting "Main" again is no change. Setting "Main "
            ' with a trailing space differs, so ValueChanged gets "Main" and "Main " and the space
            ' is stored, because nothing here trims the value.
            If _Address1 <> Value Then
                Me.ValueChanged("Address1", _Address1, Value)
                _Address1 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address2" field changes.</summary>
    Public Event Address2Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Address2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2")> _
    Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal Value As String)
            If _Address2 <> Value Then
                Me.ValueChanged("Address2", _Address2, Value)
                _Address2 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CheckAccountID" field changes.</summary>
    Public Event CheckAccountIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CheckAccountID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckAccountID")> _
    Public Overridable Property CheckAccountID() As Integer
        Get
            Return _CheckAccountID
        End Get
        Set(ByVal Value As Integer)
            ' Example: from 0, setting 7 calls ValueChanged("CheckAccountID", 0, 7), stores 7 and
            ' raises CheckAccountIDChanged unless suppressed. Setting 7 again does nothing.
            If _CheckAccountID <> Value Then
                Me.ValueChanged("CheckAccountID", _CheckAccountID, Value)
                _CheckAccountID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CheckAccountIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CheckAmount" field changes.</summary>
    Public Event CheckAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="CheckAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="CheckAmount")> _
    Public Overridable Property CheckAmount() As Decimal
        Get
            Return _CheckAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Example: from 250.00D, assigning 250D is no change because Decimal compares values.
            ' Assigning 250.50D passes 250.00D and 250.50D to ValueChanged and raises
            ' CheckAmountChanged.
            If _CheckAmount <> Value Then
                Me.ValueChanged("CheckAmount", _CheckAmount, Value)
                _CheckAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CheckAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CheckDate" field changes.</summary>
    Public Event CheckDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="CheckDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CheckDate")> _
    Public Overridable Property CheckDate() As Date
        Get
            Return _CheckDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison includes the time of day, so the same calendar day at a different
            ' time counts as a change and is recorded.
            If _CheckDate <> Value Then
                Me.ValueChanged("CheckDate", _CheckDate, Value)
                _CheckDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CheckDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CheckName" field changes.</summary>
    Public Event CheckNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CheckName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckName")> _
    Public Overridable Property CheckName() As String
        Get
            Return _CheckName
        End Get
        Set(ByVal Value As String)
            If _CheckName <> Value Then
                Me.ValueChanged("CheckName", _CheckName, Value)
                _CheckName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CheckNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CheckNumber" field changes.</summary>
    Public Event CheckNumberChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CheckNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckNumber")> _
    Public Overridable Property CheckNumber() As String
        Get
            Return _CheckNumber
        End Get
        Set(ByVal Value As String)
            ' CheckNumber is held as text, so "007" and "7" are different values; replacing one
            ' with the other is a change.
            If _CheckNumber <> Value Then
                Me.ValueChanged("CheckNumber", _CheckNumber, Value)
                _CheckNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CheckNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "City" field changes.</summary>
    Public Event CityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            If _City <> Value Then
                Me.ValueChanged("City", _City, Value)
                _City = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CombineToCheckID" field changes.</summary>
    Public Event CombineToCheckIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CombineToCheckID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CombineToCheckID")> _
    Public Overridable Property CombineToCheckID() As Integer
        Get
            Return _CombineToCheckID
        End Get
        Set(ByVal Value As Integer)
            ' CombineToCheckID, ReIssueCheckID and SplitFromCheckID all start at 0. Their setters
            ' store any integer without looking up another check row.
            If _CombineToCheckID <> Value Then
                Me.ValueChanged("CombineToCheckID", _CombineToCheckID, Value)
                _CombineToCheckID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CombineToCheckIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreateDate" field changes.</summary>
    Public Event CreateDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="CreateDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreateByUserID" field changes.</summary>
    Public Event CreateByUserIDChanged As System.EventHandler

    ''' <summary>
    ''' CreateByUserID, ModifyByUserID and ModifyDate are the only columns here whose attributes
    ''' carry True as the first argument and a database default expression. Their setters behave
    ''' like every other column's.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ModifyByUserID" field changes.</summary>
    Public Event ModifyByUserIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ModifyDate" field changes.</summary>
    Public Event ModifyDateChanged As System.EventHandler

    ''' <summary>
    ''' The "(getdate())" default exists only in the attribute. The property starts at
    ''' Date.MinValue, and nothing in this class sets it from the clock.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DisapproveReason" field changes.</summary>
    Public Event DisapproveReasonChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="DisapproveReason", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisapproveReason")> _
    Public Overridable Property DisapproveReason() As String
        Get
            Return _DisapproveReason
        End Get
        Set(ByVal Value As String)
            If _DisapproveReason <> Value Then
                Me.ValueChanged("DisapproveReason", _DisapproveReason, Value)
                _DisapproveReason = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DisapproveReasonChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DisburseImmediately" field changes.</summary>
    Public Event DisburseImmediatelyChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="DisburseImmediately", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DisburseImmediately")> _
    Public Overridable Property DisburseImmediately() As Boolean
        Get
            Return _DisburseImmediately
        End Get
        Set(ByVal Value As Boolean)
            ' Example: from False, setting True calls ValueChanged("DisburseImmediately", False,
            ' True) and raises the event unless suppressed. Setting True again is no change.
            If _DisburseImmediately <> Value Then
                Me.ValueChanged("DisburseImmediately", _DisburseImmediately, Value)
                _DisburseImmediately = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DisburseImmediatelyChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DueDate" field changes.</summary>
    Public Event DueDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DueDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DueDate")> _
    Public Overridable Property DueDate() As Date
        Get
            Return _DueDate
        End Get
        Set(ByVal Value As Date)
            If _DueDate <> Value Then
                Me.ValueChanged("DueDate", _DueDate, Value)
                _DueDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DueDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PrintApproval" field changes.</summary>
    Public Event PrintApprovalChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="PrintApproval", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PrintApproval")> _
    Public Overridable Property PrintApproval() As Boolean
        Get
            Return _PrintApproval
        End Get
        Set(ByVal Value As Boolean)
            ' PrintApproval follows the same Boolean rule: only a switch between False and True
            ' reaches ValueChanged.
            If _PrintApproval <> Value Then
                Me.ValueChanged("PrintApproval", _PrintApproval, Value)
                _PrintApproval = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PrintApprovalChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReIssueCheckID" field changes.</summary>
    Public Event ReIssueCheckIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ReIssueCheckID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReIssueCheckID")> _
    Public Overridable Property ReIssueCheckID() As Integer
        Get
            Return _ReIssueCheckID
        End Get
        Set(ByVal Value As Integer)
            If _ReIssueCheckID <> Value Then
                Me.ValueChanged("ReIssueCheckID", _ReIssueCheckID, Value)
                _ReIssueCheckID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReIssueCheckIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReconcileDate" field changes.</summary>
    Public Event ReconcileDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="ReconcileDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReconcileDate")> _
    Public Overridable Property ReconcileDate() As Date
        Get
            Return _ReconcileDate
        End Get
        Set(ByVal Value As Date)
            If _ReconcileDate <> Value Then
                Me.ValueChanged("ReconcileDate", _ReconcileDate, Value)
                _ReconcileDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReconcileDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReconcilePayDate" field changes.</summary>
    Public Event ReconcilePayDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="ReconcilePayDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReconcilePayDate")> _
    Public Overridable Property ReconcilePayDate() As Date
        Get
            Return _ReconcilePayDate
        End Get
        Set(ByVal Value As Date)
            If _ReconcilePayDate <> Value Then
                Me.ValueChanged("ReconcilePayDate", _ReconcilePayDate, Value)
                _ReconcilePayDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReconcilePayDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SplitFromCheckID" field changes.</summary>
    Public Event SplitFromCheckIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="SplitFromCheckID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SplitFromCheckID")> _
    Public Overridable Property SplitFromCheckID() As Integer
        Get
            Return _SplitFromCheckID
        End Get
        Set(ByVal Value As Integer)
            If _SplitFromCheckID <> Value Then
                Me.ValueChanged("SplitFromCheckID", _SplitFromCheckID, Value)
                _SplitFromCheckID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SplitFromCheckIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "State" field changes.</summary>
    Public Event StateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            If _State <> Value Then
                Me.ValueChanged("State", _State, Value)
                _State = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "VoidByUserID" field changes.</summary>
    Public Event VoidByUserIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="VoidByUserID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="VoidByUserID")> _
    Public Overridable Property VoidByUserID() As Integer
        Get
            Return _VoidByUserID
        End Get
        Set(ByVal Value As Integer)
            ' VoidByUserID and VoidDate go through separate setters, each with its own
            ' ValueChanged call and event. Nothing here sets one when the other is set.
            If _VoidByUserID <> Value Then
                Me.ValueChanged("VoidByUserID", _VoidByUserID, Value)
                _VoidByUserID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent VoidByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "VoidDate" field changes.</summary>
    Public Event VoidDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="VoidDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VoidDate")> _
    Public Overridable Property VoidDate() As Date
        Get
            Return _VoidDate
        End Get
        Set(ByVal Value As Date)
            If _VoidDate <> Value Then
                Me.ValueChanged("VoidDate", _VoidDate, Value)
                _VoidDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent VoidDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Zip" field changes.</summary>
    Public Event ZipChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Zip", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip")> _
    Public Overridable Property Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal Value As String)
            ' Zip is held as text, so leading zeros such as "01234" are kept exactly as assigned.
            If _Zip <> Value Then
                Me.ValueChanged("Zip", _Zip, Value)
                _Zip = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ZipChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Collections "

    ''' <summary>
    ''' Cache for the CheckApprovals getter. It is Nothing until first read, and is reset to Nothing
    ''' by a failed load and by Dispose.
    ''' </summary>
    Protected _FKT_CheckApprovals As cCheckApprovals = Nothing

    <ForeignKeyTable("tblCheckApproval", "CheckID", "tblCheck", "CheckID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CheckID is this row's CheckID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CheckApprovals() As cCheckApprovals
        Get
            ' Builds the collection only on first read. Later reads return the cached object even
            ' if CheckID has changed since, because the key setters do not clear this cache.
            If _FKT_CheckApprovals Is Nothing Then
                _FKT_CheckApprovals = New cCheckApprovals(_DB_, _GlobalClass)
                ' A check whose key is 0 or below gets an empty collection without a query. That
                ' collection is still parented and initialised below.
                If Me.ID > 0 Then
                    ' The column list and table name come from the child collection, and only the
                    ' key is sent as a parameter. WITH (NOLOCK) is the SQL Server hint that reads
                    ' without shared locks, so uncommitted rows can appear in the result.
                    Dim strCommandText As String = "SELECT " + _FKT_CheckApprovals.GetCSVListofDBFields() + " FROM " + _FKT_CheckApprovals.GetTableName() + " WITH (NOLOCK) WHERE CheckID = @CheckID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    ' Binds @CheckID to the field value at the moment of the first read; that
                    ' value decides which rows the cache holds.
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CheckID", _CheckID))
                    Try
                        _FKT_CheckApprovals.Load(dbCmd)
                    Catch
                        ' Resets the cache before rethrowing so the next read retries the query
                        ' instead of returning a partly loaded collection. Throw with no argument
                        ' keeps the original exception and its stack trace.
                        _FKT_CheckApprovals = Nothing
                        Throw
                    Finally
                        ' Disposes the command on both the success and the failure path.
                        dbCmd.Dispose()
                    End Try
                End If
                ' Runs whether or not a query ran. ParentItem ties the collection to this check
                ' before InitChildClass is called on it.
                _FKT_CheckApprovals.ParentItem = Me
                InitChildClass(_FKT_CheckApprovals)
            End If
            Return _FKT_CheckApprovals
        End Get
    End Property

    ''' <summary>
    ''' Cache for CheckDetails, handled like _FKT_CheckApprovals: built on first read, cleared on a
    ''' failed load and in Dispose.
    ''' </summary>
    Protected _FKT_CheckDetails As cCheckDetails = Nothing

    <ForeignKeyTable("tblCheckDetail", "CheckID", "tblCheck", "CheckID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CheckID is this row's CheckID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CheckDetails() As cCheckDetails
        Get
            ' First read only. A second read returns this same collection, including any rows
            ' added to it in memory since.
            If _FKT_CheckDetails Is Nothing Then
                _FKT_CheckDetails = New cCheckDetails(_DB_, _GlobalClass)
                ' Same key rule as CheckApprovals: only a CheckID above 0 sends the detail query.
                If Me.ID > 0 Then
                    Dim strCommandText As String = "SELECT " + _FKT_CheckDetails.GetCSVListofDBFields() + " FROM " + _FKT_CheckDetails.GetTableName() + " WITH (NOLOCK) WHERE CheckID = @CheckID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CheckID", _CheckID))
                    Try
                        _FKT_CheckDetails.Load(dbCmd)
                    Catch
                        ' Clearing the field here keeps a failed detail load from being cached, so
                        ' the next read queries again.
                        _FKT_CheckDetails = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' Parent link and InitChildClass apply to empty and loaded detail collections
                ' alike.
                _FKT_CheckDetails.ParentItem = Me
                InitChildClass(_FKT_CheckDetails)
            End If
            Return _FKT_CheckDetails
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Calls the base Dispose first, then drops this class's references to both child caches and to
    ''' the instance cGlobal.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CheckApprovals = Nothing
        _FKT_CheckDetails = Nothing
        ' With _GlobalClass cleared, GlobalClass returns GlobalsShared from here on.
        _GlobalClass = Nothing
    End Sub

End Class
