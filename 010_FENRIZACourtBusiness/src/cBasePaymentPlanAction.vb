' Defines the abstract base row object for the tblPaymentPlanAction table: each instance holds one
' row's columns in protected fields and exposes them through overridable properties whose DBColumn
' attributes describe the column mapping. Every column setter follows one pattern: it does nothing
' if the value is unchanged, checks the length of text columns, reports the old and new value to
' ValueChanged, stores the value, then raises the matching Changed event unless _bSuppressDirty is
' set. Construction runs the base constructor, keeps any globals and database objects that are not
' the shared ones, then calls Init. GlobalClass and Dispose share _GlobalClass; when it is unset,
' GlobalClass falls back to the shared globals.
Imports System
Imports System.Reflection
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Common
Imports ElvaRo
Imports ElvaRo.BaseClasses
Imports ElvaRo.cStringMethods

''' <remarks>
''' Actions that can be performed on payment plans - Individual Row Class for the tblPaymentPlanAction Table
''' </remarks>
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlanAction", "Actions that can be performed on payment plans", FENRIZATableInfo.eClassType.FENRIZABaseClassItem, FENRIZATableInfo.eCollectionOrItem.ISNOTCOLLECTION, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanAction", CollectionClassName:="cPaymentPlanActions", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Description("Actions that can be performed on payment plans - Individual Row Class for the tblPaymentPlanAction Table"), Category("Foreign Parents")> _
Public MustInherit Class cBasePaymentPlanAction
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a per-instance globals object only when one other than CourtDataLayer.GlobalsShared
    ''' was passed in; Nothing here means GlobalClass hands out the shared instance instead.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#Region " Property Declarations "
    ''' <summary>
    ''' Backing fields start at type defaults (0, empty string, False or Date.MinValue), so a newly
    ''' built object reports these until a setter changes them. ID reads and writes
    ''' _PaymentPlanActionID just as PaymentPlanActionID does.
    ''' </summary>
    Protected _PaymentPlanActionID As Integer = 0
    Protected _Action As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _ActionID As Integer = 0
    Protected _UndoAction As String = String.Empty
    Protected _UndoDescription As String = String.Empty
    Protected _UndoActionID As Integer = 0
    Protected _PromptForDate As Boolean = False
    ''' <summary>
    ''' Starts as False in memory even though the column's declared default is ((1)), so a freshly
    ''' constructed object differs from that column default.
    ''' </summary>
    Protected _ResultStatusRequired As Boolean = False
    Protected _MaxNumberAllowed As Integer = 0
    Protected _ExtendPlan As Boolean = False
    Protected _Rights As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Starts at Date.MinValue rather than the column's declared getdate() default; _ModifyDate
    ''' below does the same.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
#End Region

#Region " Event Declarations "
    ''' <summary>
    ''' Each column has its own Changed event with the standard EventHandler signature and
    ''' EventArgs.Empty. Setters raise it only after the backing field holds the new value, so a
    ''' handler reading the property sees the updated value.
    ''' </summary>
    <Description("Event fired when the value in the ""PaymentPlanActionID"" property changes."), Category("Field Change Events")> _
    Public Event PaymentPlanActionIDChanged As EventHandler
    <Description("Event fired when the value in the ""Action"" property changes."), Category("Field Change Events")> _
    Public Event ActionChanged As EventHandler
    <Description("Event fired when the value in the ""Description"" property changes."), Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""ActionID"" property changes."), Category("Field Change Events")> _
    Public Event ActionIDChanged As EventHandler
    <Description("Event fired when the value in the ""UndoAction"" property changes."), Category("Field Change Events")> _
    Public Event UndoActionChanged As EventHandler
    <Description("Event fired when the value in the ""UndoDescription"" property changes."), Category("Field Change Events")> _
    Public Event UndoDescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""UndoActionID"" property changes."), Category("Field Change Events")> _
    Public Event UndoActionIDChanged As EventHandler
    <Description("Event fired when the value in the ""PromptForDate"" property changes."), Category("Field Change Events")> _
    Public Event PromptForDateChanged As EventHandler
    <Description("Event fired when the value in the ""ResultStatusRequired"" property changes."), Category("Field Change Events")> _
    Public Event ResultStatusRequiredChanged As EventHandler
    <Description("Event fired when the value in the ""MaxNumberAllowed"" property changes."), Category("Field Change Events")> _
    Public Event MaxNumberAllowedChanged As EventHandler
    <Description("Event fired when the value in the ""ExtendPlan"" property changes."), Category("Field Change Events")> _
    Public Event ExtendPlanChanged As EventHandler
    <Description("Event fired when the value in the ""Rights"" property changes."), Category("Field Change Events")> _
    Public Event RightsChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

    ''' <summary>
    ''' Resolves the globals object for this row: the instance supplied at construction if one was
    ''' kept, otherwise the shared one. The constructor never stores the shared instance, so an
    ''' object built with GlobalsShared and one built with Nothing both end up in the fallback
    ''' branch.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Also reached for objects made with the parameterless constructor and after
                ' Dispose has cleared _GlobalClass.
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#Region " Constructor and Init "
    ''' <summary>
    ''' Builds a row bound to a specific database and globals object. Passing Nothing or the shared
    ''' instance for either argument leaves that object on the shared default.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing only a distinct globals object keeps _GlobalClass at Nothing in the shared case,
        ' which is what makes GlobalClass fall back. Example: passing GlobalsShared leaves the
        ' field Nothing, and GlobalClass still returns GlobalsShared.
        If (pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' _DB_ is overwritten only for a database other than the shared one; for Nothing or
        ' DataBaseShared it keeps whatever the base constructor set from pDB.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, so it runs after the database and globals have been assigned; both
        ' constructors end with the same call.
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless form, used where no database or globals are supplied; GlobalClass then
    ''' resolves to the shared instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' The base initialisation runs first, so the value set here for _HasChildTable is applied
    ''' after whatever the base sets.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This row type declares no child collections, which matches the empty collection regions.
        _HasChildTable = False
    End Sub
#End Region

#Region " Property Collections "

#End Region

#Region " Parent Declarations "
    <Bindable(False), Browsable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPaymentPlanActions() As cPaymentPlanActions
        Get
            ' Casts the inherited ParentCollection: it returns Nothing when the row has no parent
            ' collection and throws InvalidCastException if the parent is another collection type.
            Return CType(ParentCollection, cPaymentPlanActions)
        End Get
    End Property
#End Region

#Region " ID Property "
    ''' <summary>
    ''' Overrides the base key accessor over the same field as PaymentPlanActionID. Its setter
    ''' bypasses ValueChanged and raises no event, so assigning through ID reports no change.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PaymentPlanActionID
        End Get
        Set(ByVal Value As Integer)
            _PaymentPlanActionID = Value
        End Set
    End Property
#End Region

#Region " Property Declarations "
#Region " PaymentPlanActionID "
    ''' <summary>
    ''' Primary key column; it is the only column here whose DBColumn first argument is False.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblPaymentPlanAction", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanActionID"), Description("Primary key for tblPaymentPlanAction"), Category("Database Fields")> _
    Public Overridable Property PaymentPlanActionID() As Integer
        Get
            Return _PaymentPlanActionID
        End Get
        Set(ByVal Value As Integer)
            ' The equality guard makes re-assigning the current value a no-op: ValueChanged is not
            ' called and no event is raised.
            If _PaymentPlanActionID <> Value Then
                ' ValueChanged receives the column name, the old value read before the field is
                ' overwritten, and the new value.
                ValueChanged("PaymentPlanActionID", _PaymentPlanActionID, Value)
                _PaymentPlanActionID = Value
                ' _bSuppressDirty gates only the event; ValueChanged above has already run
                ' regardless of it.
                If Not _bSuppressDirty Then RaiseEvent PaymentPlanActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " Action "
    ''' <summary>
    ''' Text columns share the varchar limit of 50. The attribute's MaxLength and the setter's check
    ''' must be changed together.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Action", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Action"), Description("Action"), Category("Database Fields")> _
    Public Overridable Property Action() As String
        Get
            Return _Action
        End Get
        Set(ByVal Value As String)
            If _Action <> Value Then
                ' The limit applies to Value as passed, before trimming. A 52-character value with
                ' one leading and one trailing space throws MaxLengthExceededException, even
                ' though only 50 characters would be stored. The exception carries the value, the
                ' limit, the table name and the setter's method name from reflection, which here
                ' is set_Action.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Action", _Action, Value)
                ' The field keeps the trimmed text, while ValueChanged above saw the untrimmed
                ' value. The guard compares untrimmed input against trimmed storage: with "Pay"
                ' stored, assigning " Pay" counts as a change, reports " Pay", stores "Pay" again
                ' and raises ActionChanged.
                _Action = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent ActionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " Description "
    ''' <summary>
    ''' Follows the same length check, trimming and event pattern as Action, with the same
    ''' 50-character limit.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Action description presented to county through Benchmark", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), Description("Action description presented to county through Benchmark"), Category("Database Fields")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            If _Description <> Value Then
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Description", _Description, Value)
                _Description = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " ActionID "
    ''' <summary>
    ''' Stores the tblAction ID as a plain integer starting at 0; nothing here checks that a
    ''' matching tblAction row exists.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblAction...the tblAction record to perform when this action is selected on a payment plan.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionID"), Description("ID from tblAction...the tblAction record to perform when this action is selected on a payment plan."), Category("Database Fields")> _
    Public Overridable Property ActionID() As Integer
        Get
            Return _ActionID
        End Get
        Set(ByVal Value As Integer)
            If _ActionID <> Value Then
                ValueChanged("ActionID", _ActionID, Value)
                _ActionID = Value
                If Not _bSuppressDirty Then RaiseEvent ActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " UndoAction "
    ''' <summary>
    ''' Undo counterpart of Action, with the same 50-character limit applied before trimming.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Undo action", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UndoAction"), Description("Undo action"), Category("Database Fields")> _
    Public Overridable Property UndoAction() As String
        Get
            Return _UndoAction
        End Get
        Set(ByVal Value As String)
            If _UndoAction <> Value Then
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("UndoAction", _UndoAction, Value)
                _UndoAction = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent UndoActionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " UndoDescription "
    ''' <summary>
    ''' Mirrors Description for the undo side, with the same trimming and reporting behaviour.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Undo action description presented to the county through Benchmark", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UndoDescription"), Description("Undo action description presented to the county through Benchmark"), Category("Database Fields")> _
    Public Overridable Property UndoDescription() As String
        Get
            Return _UndoDescription
        End Get
        Set(ByVal Value As String)
            If _UndoDescription <> Value Then
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("UndoDescription", _UndoDescription, Value)
                _UndoDescription = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent UndoDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " UndoActionID "
    ''' <summary>
    ''' Undo counterpart of ActionID; like it, the value is stored without validation.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblAction...the tblAction record to perform when this undoaction is selected on a payment plan.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="UndoActionID"), Description("ID from tblAction...the tblAction record to perform when this undoaction is selected on a payment plan."), Category("Database Fields")> _
    Public Overridable Property UndoActionID() As Integer
        Get
            Return _UndoActionID
        End Get
        Set(ByVal Value As Integer)
            If _UndoActionID <> Value Then
                ValueChanged("UndoActionID", _UndoActionID, Value)
                _UndoActionID = Value
                If Not _bSuppressDirty Then RaiseEvent UndoActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " PromptForDate "
    ''' <summary>
    ''' Boolean columns need no length check or trimming, so their setters contain only the guard,
    ''' report, store and event steps.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to prompt for the action date.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PromptForDate"), Description("Flag to indicate whether or not to prompt for the action date."), Category("Database Fields")> _
    Public Overridable Property PromptForDate() As Boolean
        Get
            Return _PromptForDate
        End Get
        Set(ByVal Value As Boolean)
            If _PromptForDate <> Value Then
                ValueChanged("PromptForDate", _PromptForDate, Value)
                _PromptForDate = Value
                If Not _bSuppressDirty Then RaiseEvent PromptForDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " ResultStatusRequired "
    ''' <summary>
    ''' In memory this starts as False, although the column default is 1.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this action requires a result paymentplan status (does it cause a change in status when the action is performed).", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="ResultStatusRequired"), Description("Flag to indicate whether or not this action requires a result paymentplan status (does it cause a change in status when the action is performed)."), Category("Database Fields")> _
    Public Overridable Property ResultStatusRequired() As Boolean
        Get
            Return _ResultStatusRequired
        End Get
        Set(ByVal Value As Boolean)
            If _ResultStatusRequired <> Value Then
                ValueChanged("ResultStatusRequired", _ResultStatusRequired, Value)
                _ResultStatusRequired = Value
                If Not _bSuppressDirty Then RaiseEvent ResultStatusRequiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " MaxNumberAllowed "
    ''' <summary>
    ''' Per the column description, 0 means no limit. This class only stores the number: it does not
    ''' count or enforce actions, and it accepts negative values as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of times this action can be performed on a payment plan. (0 is no limit)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MaxNumberAllowed"), Description("The number of times this action can be performed on a payment plan. (0 is no limit)"), Category("Database Fields")> _
    Public Overridable Property MaxNumberAllowed() As Integer
        Get
            Return _MaxNumberAllowed
        End Get
        Set(ByVal Value As Integer)
            If _MaxNumberAllowed <> Value Then
                ValueChanged("MaxNumberAllowed", _MaxNumberAllowed, Value)
                _MaxNumberAllowed = Value
                If Not _bSuppressDirty Then RaiseEvent MaxNumberAllowedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " ExtendPlan "
    ''' <summary>
    ''' Plain flag stored as given; no other property in this class reads it or changes because of
    ''' it.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the plan should be extended when this action is performed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ExtendPlan"), Description("Flag to indicate whether or not the plan should be extended when this action is performed."), Category("Database Fields")> _
    Public Overridable Property ExtendPlan() As Boolean
        Get
            Return _ExtendPlan
        End Get
        Set(ByVal Value As Boolean)
            If _ExtendPlan <> Value Then
                ValueChanged("ExtendPlan", _ExtendPlan, Value)
                _ExtendPlan = Value
                If Not _bSuppressDirty Then RaiseEvent ExtendPlanChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " Rights "
    ''' <summary>
    ''' Holds a right name as free text of up to 50 characters. Nothing here checks it against
    ''' tblRight, and trimming can leave an empty string.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Allows the County to control specific actions that can be applied to a payment plan.  The Action is tied to a specifiec right, that MUST exist in tblRight.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Rights"), Description("Allows the County to control specific actions that can be applied to a payment plan.  The Action is tied to a specifiec right, that MUST exist in tblRight."), Category("Database Fields")> _
    Public Overridable Property Rights() As String
        Get
            Return _Rights
        End Get
        Set(ByVal Value As String)
            If _Rights <> Value Then
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Rights", _Rights, Value)
                _Rights = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent RightsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " CreateByUserID "
    ''' <summary>
    ''' Audit columns are ordinary settable properties here: no code in this class fills them
    ''' automatically, and they go through the same ValueChanged and event path as the data columns.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Description("Party ID that created this record."), Category("Database Fields")> _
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
#End Region

#Region " CreateDate "
    ''' <summary>
    ''' The guard uses Date equality, so two values that differ only in their time part still count
    ''' as a change.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Description("The date/time this record was created."), Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " ModifyByUserID "
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Description("Party ID that last modified this record."), Category("Database Fields")> _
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
#End Region

#Region " ModifyDate "
    ''' <summary>
    ''' Last audit column; its field also starts at Date.MinValue, like CreateDate.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Description("The last date/time this record was modified."), Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#End Region

#Region " Collection Property Declarations "
#End Region

#Region " Custom Code "

#End Region

#Region " Dispose "
    ''' <summary>
    ''' Disposes through the base first, then drops the reference to any per-instance globals;
    ''' afterwards GlobalClass keeps working by returning the shared instance.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Only the reference is cleared; the globals object itself is not disposed here.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class   ' public class cBasePaymentPlanAction
