Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

' ReSharper disable once InconsistentNaming
<Serializable(), _
 FENRIZATableInfo("tblPaymentPlanActionTaken", "Actions that have performed on payment plans.", FENRIZATableInfo.eClassType.ForeignParents, FENRIZATableInfo.eCollectionOrItem.Individual, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanActionTaken", CollectionClassName:="cPaymentPlanActionTakens", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 Description("Actions that have performed on payment plans. - Individual Row Class for the tblPaymentPlanActionTaken Table")> _
Public MustInherit Class cBasePaymentPlanActionTaken
    Inherits FENRIZABaseClassItem


#Region " Class Variable definitions "

    ' Class Variable definitions
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Several of these columns allow null, but Integer and Date cannot hold Nothing. 0 and
    ''' Date.MinValue are what an item holds until a property is assigned.
    ''' </summary>
    Protected _PaymentPlanActionTakenID As Integer = 0
    Protected _PaymentPlanID As Integer = 0
    Protected _PaymentPlanActionID As Integer = 0
    Protected _ExtendDays As Integer = 0
    Protected _ActionDate As Date = Date.MinValue
    Protected _UndoDate As Date = Date.MinValue
    Protected _UndoByUserID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
#End Region

#Region " Add your Class Shared Event Definitions below this "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' When no instance-specific globals were kept, CourtDataLayer.GlobalsShared is
            ' read at each call. Such items follow whatever the shared globals are at that
            ' moment, not what they were at construction.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#End Region

#Region " Class Constructors "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Class Constructors, Initializes a new instance of the cPaymentPlanActionTaken class.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        ' Visual Basic requires the base constructor call to come first. The checks below then
        ' work on the object the base has set up.
        MyBase.New(pDB)

        ' A pGlobal that is Nothing or is the shared instance is not stored. _GlobalClass
        ' stays Nothing, and GlobalClass falls back to CourtDataLayer.GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a database that is not Nothing and is not
        ' CourtDataLayer.DataBaseShared. For the shared one or Nothing, whatever the base
        ' constructor left in place stays.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs after the globals and database are settled, so anything Init or an
        ' override reads from GlobalClass or _DB_ already reflects the arguments.
        Init()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Default class constructor
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Sub New()
        ' No globals are stored here, so GlobalClass resolves to CourtDataLayer.GlobalsShared
        ' for items built this way.
        Init()
    End Sub

#End Region

#Region " Class Property definitions "

    ' Class Properties

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Initializes default values in class initializer
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub Init()
        ' The base defaults are applied first. Setting _HasChildTable afterwards keeps this
        ' class's value from being replaced by them.
        MyBase.Init()

        ' This record type has no child table.
        _HasChildTable = False


    End Sub


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Property used to retrieve the Parent Collection (that contains this item)
    '''     Note: This property is only accurate if this item is actually Contained in a Collection.
    ''' </summary>
    ''' <value>Parent_Type_Collection</value>
    ''' <remarks>
    '''     <para>
    '''         This Test is typically used to turn off child process when a parent
    '''         is being deleted.  Example:  If a Policy and all of it's children are
    '''         being deleted as a group, then we don't want the policy to try to update
    '''         it's Insurance Company when it deletes...because we may have already deleted
    '''         the Insurance Company.  Therefore this will help us know when to turn these
    '''         types of processes off.
    '''     </para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Browsable(False), ListBindable(False), Bindable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPaymentPlanActionTakens() As cPaymentPlanActionTakens
        Get
            ' This returns Nothing when the item is not in a collection. If ParentCollection
            ' holds a collection of another type, the cast throws an InvalidCastException.
            Return CType(ParentCollection, cPaymentPlanActionTakens)
        End Get
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Property used to set or retrieve the Primary Key of this class.
    '''     This property must be included for classes that are going to be used in
    '''     FENRIZACollections.
    ''' </summary>
    ''' <value>ID Integer Column</value>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Overrides Property ID() As Integer
        Get
            ' ID and PaymentPlanActionTakenID read and write the same field,
            ' _PaymentPlanActionTakenID.
            Return _PaymentPlanActionTakenID
        End Get
        Set(ByVal Value As Integer)
            ' This assigns the field directly, unlike the PaymentPlanActionTakenID setter. No
            ' ValueChanged call is made and no PaymentPlanActionTakenIDChanged event is
            ' raised, so a key set through ID is not tracked as a field change.
            _PaymentPlanActionTakenID = Value
        End Set
    End Property
#End Region

#Region " Class Method Definitions "

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base disposal runs while _GlobalClass is still set. After disposal, GlobalClass
        ' returns CourtDataLayer.GlobalsShared rather than Nothing.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

#Region " Class Event Definitions "
    '' Raises an event to all listeners passing them a reference
    '' to this instance of this class.

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'PaymentPlanActionTakenID' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""PaymentPlanActionTakenID"" property changes."), _
     Category("Field Change Events")> _
    Public Event PaymentPlanActionTakenIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'PaymentPlanID' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""PaymentPlanID"" property changes."), _
     Category("Field Change Events")> _
    Public Event PaymentPlanIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'PaymentPlanActionID' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""PaymentPlanActionID"" property changes."), _
     Category("Field Change Events")> _
    Public Event PaymentPlanActionIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'ExtendDays' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""ExtendDays"" property changes."), _
     Category("Field Change Events")> _
    Public Event ExtendDaysChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'ActionDate' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""ActionDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event ActionDateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'UndoDate' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""UndoDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event UndoDateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'UndoByUserID' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""UndoByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event UndoByUserIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'CreateByUserID' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'CreateDate' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'ModifyByUserID' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Occurs when the value in the 'ModifyDate' property changes.
    ''' </summary>
    ''' <param name="sender">A reference to the event sender, which is the current instance of this class.</param>
    ''' <param name="e">[ignored in this event]</param>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "PaymentPlanActionTakenID".
    ''' </summary>
    ''' <value>As Integer</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: Primary key for tblPaymentPlanActionTaken.
    '''         Initialized Value: 
    '''         Value Size Restriction: 4 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: 
    '''         Allow Null: False
    '''         Native Field Type: int
    '''     </para>
    '''     <para>Primary key for tblPaymentPlanActionTaken.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("Primary key for tblPaymentPlanActionTaken."), _
     DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblPaymentPlanActionTaken.", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanActionTakenID")> _
    Public Overridable Property PaymentPlanActionTakenID() As Integer
        Get
            Return _PaymentPlanActionTakenID
        End Get
        Set(Value As Integer)
            ' Assigning the value already held does nothing: no change is recorded and no
            ' event is raised. Every field setter in this class follows this rule.
            If _PaymentPlanActionTakenID <> Value Then
                ' ValueChanged is called before the field is overwritten, so the old value is
                ' still in the field and can be passed alongside the new one.
                ValueChanged("PaymentPlanActionTakenID", _PaymentPlanActionTakenID, Value)
                _PaymentPlanActionTakenID = Value
                ' _bSuppressDirty silences only the event. ValueChanged above has already run
                ' and the field is updated either way, so suppressed changes are still
                ' recorded.
                If Not _bSuppressDirty Then RaiseEvent PaymentPlanActionTakenIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "PaymentPlanID".
    ''' </summary>
    ''' <value>As Integer</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: ID from tblPaymentPlan to which this record is related.
    '''         Initialized Value: 
    '''         Value Size Restriction: 4 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: 
    '''         Allow Null: True
    '''         Native Field Type: int
    '''     </para>
    '''     <para>ID from tblPaymentPlan to which this record is related.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("ID from tblPaymentPlan to which this record is related."), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPaymentPlan to which this record is related.", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanID")> _
    Public Overridable Property PaymentPlanID() As Integer
        Get
            Return _PaymentPlanID
        End Get
        Set(Value As Integer)
            If _PaymentPlanID <> Value Then
                ' Like every field setter, this passes the column name and both values to
                ' ValueChanged before the field changes.
                ValueChanged("PaymentPlanID", _PaymentPlanID, Value)
                _PaymentPlanID = Value
                If Not _bSuppressDirty Then RaiseEvent PaymentPlanIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "PaymentPlanActionID".
    ''' </summary>
    ''' <value>As Integer</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: ID from tblPaymentPlanAction of the Action performed to this PaymentPlan
    '''         Initialized Value: 
    '''         Value Size Restriction: 4 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: 
    '''         Allow Null: True
    '''         Native Field Type: int
    '''     </para>
    '''     <para>ID from tblPaymentPlanAction of the Action performed to this PaymentPlan</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("ID from tblPaymentPlanAction of the Action performed to this PaymentPlan"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPaymentPlanAction of the Action performed to this PaymentPlan", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanActionID")> _
    Public Overridable Property PaymentPlanActionID() As Integer
        Get
            Return _PaymentPlanActionID
        End Get
        Set(Value As Integer)
            If _PaymentPlanActionID <> Value Then
                ValueChanged("PaymentPlanActionID", _PaymentPlanActionID, Value)
                _PaymentPlanActionID = Value
                If Not _bSuppressDirty Then RaiseEvent PaymentPlanActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "ExtendDays".
    ''' </summary>
    ''' <value>As Integer</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: The number of days this plan has been extended due to this action.
    '''         Initialized Value: 
    '''         Value Size Restriction: 4 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: 
    '''         Allow Null: True
    '''         Native Field Type: int
    '''     </para>
    '''     <para>The number of days this plan has been extended due to this action.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("The number of days this plan has been extended due to this action."), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of days this plan has been extended due to this action.", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExtendDays")> _
    Public Overridable Property ExtendDays() As Integer
        Get
            Return _ExtendDays
        End Get
        Set(Value As Integer)
            ' Any Integer is accepted here, including zero and negative numbers; no range is
            ' enforced by this setter.
            If _ExtendDays <> Value Then
                ValueChanged("ExtendDays", _ExtendDays, Value)
                _ExtendDays = Value
                If Not _bSuppressDirty Then RaiseEvent ExtendDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "ActionDate".
    ''' </summary>
    ''' <value>As Date</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: Date the action was performed.
    '''         Initialized Value: 
    '''         Value Size Restriction: 8 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: 
    '''         Allow Null: True
    '''         Native Field Type: datetime
    '''     </para>
    '''     <para>Date the action was performed.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("Date the action was performed."), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the action was performed.", MaxLength:=8, _
     DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActionDate")> _
    Public Overridable Property ActionDate() As Date
        Get
            Return _ActionDate
        End Get
        Set(Value As Date)
            ' Date inequality compares ticks only. Two values that differ only in DateTimeKind
            ' count as equal and raise no change.
            If _ActionDate <> Value Then
                ValueChanged("ActionDate", _ActionDate, Value)
                _ActionDate = Value
                If Not _bSuppressDirty Then RaiseEvent ActionDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "UndoDate".
    ''' </summary>
    ''' <value>As Date</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: Date the undo action was performed.
    '''         Initialized Value: 
    '''         Value Size Restriction: 8 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: 
    '''         Allow Null: True
    '''         Native Field Type: datetime
    '''     </para>
    '''     <para>Date the undo action was performed.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("Date the undo action was performed."), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the undo action was performed.", MaxLength:=8, _
     DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="UndoDate")> _
    Public Overridable Property UndoDate() As Date
        Get
            Return _UndoDate
        End Get
        Set(Value As Date)
            ' UndoDate stays Date.MinValue until set. Nothing in this class ties it to
            ' UndoByUserID, so each must be assigned on its own.
            If _UndoDate <> Value Then
                ValueChanged("UndoDate", _UndoDate, Value)
                _UndoDate = Value
                If Not _bSuppressDirty Then RaiseEvent UndoDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "UndoByUserID".
    ''' </summary>
    ''' <value>As Integer</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: ID from tblParty of the user that performed the undo action.
    '''         Initialized Value: 
    '''         Value Size Restriction: 4 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: 
    '''         Allow Null: True
    '''         Native Field Type: int
    '''     </para>
    '''     <para>ID from tblParty of the user that performed the undo action.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("ID from tblParty of the user that performed the undo action."), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the user that performed the undo action.", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="UndoByUserID")> _
    Public Overridable Property UndoByUserID() As Integer
        Get
            Return _UndoByUserID
        End Get
        Set(Value As Integer)
            If _UndoByUserID <> Value Then
                ValueChanged("UndoByUserID", _UndoByUserID, Value)
                _UndoByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent UndoByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "CreateByUserID".
    ''' </summary>
    ''' <value>As Integer</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: Party ID that created this record.
    '''         Initialized Value: 
    '''         Value Size Restriction: 4 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: ((0))
    '''         Allow Null: True
    '''         Native Field Type: int
    '''     </para>
    '''     <para>Party ID that created this record.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("Party ID that created this record."), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(Value As Integer)
            ' The column default of ((0)) in the attribute is not applied by this class. An
            ' item not loaded or assigned keeps 0 from the field initializer.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "CreateDate".
    ''' </summary>
    ''' <value>As Date</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: The date/time this record was created.
    '''         Initialized Value: 
    '''         Value Size Restriction: 8 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: (getdate())
    '''         Allow Null: True
    '''         Native Field Type: datetime
    '''     </para>
    '''     <para>The date/time this record was created.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("The date/time this record was created."), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, _
     DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(Value As Date)
            ' The getdate() default in the attribute is not applied by this class. An
            ' unassigned CreateDate stays Date.MinValue in memory.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "ModifyByUserID".
    ''' </summary>
    ''' <value>As Integer</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: Party ID that last modified this record.
    '''         Initialized Value: 
    '''         Value Size Restriction: 4 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: ((0))
    '''         Allow Null: True
    '''         Native Field Type: int
    '''     </para>
    '''     <para>Party ID that last modified this record.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("Party ID that last modified this record."), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Main Property used to manage the class variable "ModifyDate".
    ''' </summary>
    ''' <value>As Date</value>
    ''' <remarks>
    '''     <para>
    '''         Value Purpose: The last date/time this record was modified.
    '''         Initialized Value: 
    '''         Value Size Restriction: 8 (For strings, this will be the max character length)
    '''         Values Allowed: (Dependent on what you use this field for)
    '''         Values Not Allowed: (Dependent on what you use this field for)
    '''         Default Value: (getdate())
    '''         Allow Null: True
    '''         Native Field Type: datetime
    '''     </para>
    '''     <para>The last date/time this record was modified.</para>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Category("Database Fields"), Description("The last date/time this record was modified."), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, _
     DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(Value As Date)
            ' No other setter in this class touches ModifyDate or ModifyByUserID. Changing
            ' another field does not update them here.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

End Class
