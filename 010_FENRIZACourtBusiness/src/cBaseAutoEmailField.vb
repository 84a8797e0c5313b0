' Base row object for one tblAutoEmailField record: each public property maps to a column through
' its DBColumn attribute, and the backing fields hold the row's values. Every column setter
' follows the same sequence: an equality guard, then a ValueChanged call with the field name, old
' value and new value, then the store, then a per-field event unless _bSuppressDirty is set. The
' GlobalClass context and the _DB_ database are kept per instance only when a caller supplies ones
' different from the shared globals; otherwise the shared ones apply. Both constructors finish
' with Init, which runs the base initialisation and then marks the row as having no child table.
' The class is MustInherit, so rows are created through a derived class.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' (tblAutoEmailField table has no MS_Description Extended Property) - Individual Row Class for the tblAutoEmailField Table
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblAutoEmailField", "(tblAutoEmailField table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Child, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoEmailField", CollectionClassName:= "cAutoEmailFields", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("(tblAutoEmailField table has no MS_Description Extended Property) - Individual Row Class for the tblAutoEmailField Table")> _
Public MustInherit Class cBaseAutoEmailField
    Inherits FENRIZABaseClassItem

#Region " Locally Stored Globals "
    ''' <summary>
    ''' Stays Nothing whenever the instance should use the shared global context, so a non-Nothing
    ''' value always means a context other than GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Resolves the context at each read rather than caching it, so instances without their own
    ''' context follow whatever GlobalsShared refers to at that moment.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                ' Assigning to the property name sets the Get's return value, VB's function-style
                ' return.
                GlobalClass = _GlobalClass
            Else
                GlobalClass = GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region " Constructors "
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        ' Passing GlobalsShared or Nothing leaves _GlobalClass as Nothing, so GlobalClass falls
        ' through to GlobalsShared; only a distinct cGlobal object is pinned to this instance.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is assigned only for a non-Nothing database other than DataBaseShared; in the other
        ' cases it keeps whatever the base constructor left.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        'Calls the Initialization Module for the class.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments, _GlobalClass stays Nothing, so GlobalClass resolves to GlobalsShared for
    ''' the life of the object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'Calls the Initialization Module for the class.
        Init()
    End Sub

    ''' <summary>
    ''' The base Init runs first, so this row's _HasChildTable value of False is the one that
    ''' remains after base initialisation.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub
#End Region

#Region " Properties "
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentAutoEmailFields As cAutoEmailFields
        Get
            ' CType returns Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when the parent is some other collection type.
            Return CType(ParentCollection, cAutoEmailFields)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' These defaults (0, empty string, Date.MinValue, False) stand for an unset row. Because
    ''' setters compare against them, assigning a default value to a fresh row records no change and
    ''' raises no event.
    ''' </summary>
    Protected _AutoEmailFieldID As Int32 = 0
    Protected _FieldTableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _ConditionalCompares As String = String.Empty
    Protected _EmailTypeID As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _AttachDocument As Boolean = False
    Protected _ManualSend As Boolean = False

    ''' <summary>
    ''' Shares _AutoEmailFieldID with AutoEmailFieldID, but this setter skips ValueChanged and the
    ''' AutoEmailFieldIDChanged event. Setting the key through ID therefore leaves no change record.
    ''' </summary>
    Public Overrides Property ID As Integer
        Get
            Return _AutoEmailFieldID
        End Get
        Set(ByVal value As Integer)
            _AutoEmailFieldID = Value
        End Set
    End Property

    ''' <summary>
    ''' Each event is raised after its backing field is updated, so handlers read the new value
    ''' through the property; none is raised while _bSuppressDirty is True.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""AutoEmailFieldID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event AutoEmailFieldIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FieldTableName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event FieldTableNameChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FieldName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event FieldNameChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ConditionalCompares"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ConditionalComparesChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""EmailTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event EmailTypeIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""AttachDocument"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event AttachDocumentChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ManualSend"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ManualSendChanged As EventHandler

    <System.ComponentModel.Category("Database Fields"), DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this AutoEmailField record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoEmailFieldID"), _
     System.ComponentModel.Description("The primary key for this AutoEmailField record. ")> _
    Public Overridable Property AutoEmailFieldID As Int32
        Get
            Return _AutoEmailFieldID
        End Get
        Set(ByVal Value As Int32)
            ' ValueChanged must run before the assignment, since the old value is lost once the
            ' field is overwritten. The guard skips both the record and the event when the value
            ' is unchanged.
            If _AutoEmailFieldID <> Value Then
                ValueChanged("AutoEmailFieldID", _AutoEmailFieldID, Value)
                _AutoEmailFieldID = Value
                If Not _bSuppressDirty Then RaiseEvent AutoEmailFieldIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Database Table Name that the auto-email system should watch, set along with FieldName", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName"), _
     System.ComponentModel.Description("Database Table Name that the auto-email system should watch, set along with FieldName")> _
     Public Overridable Property FieldTableName As String
        Get
            Return _FieldTableName
        End Get
        Set(ByVal Value As String)
            If _FieldTableName <> Value Then
                ' The limit is checked on the untrimmed value. For example, 48 characters plus
                ' three trailing spaces (51) throws even though the trimmed text would fit in 50.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ' ValueChanged receives the untrimmed value while the field stores the trimmed
                ' one. Assigning "Orders " when "Orders" is stored passes the guard, records a
                ' change and raises the event, yet the stored value stays "Orders".
                ValueChanged("FieldTableName", _FieldTableName, Value)
                _FieldTableName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldTableNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name to monitor for AutoEmailing, set along with FieldTableName", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), _
     System.ComponentModel.Description("Field name to monitor for AutoEmailing, set along with FieldTableName")> _
    Public Overridable Property FieldName As String
        Get
            Return _FieldName
        End Get
        Set(ByVal Value As String)
            If _FieldName <> Value Then
                ' The same untrimmed length check applies here, with a limit of 500 characters to
                ' match the column's MaxLength.
                If Value.Length > 500 Then
                    Throw New MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ValueChanged("FieldName", _FieldName, Value)
                ' Trimming removes only leading and trailing whitespace from the whole string.
                ' Spaces inside a list of names are kept as given.
                _FieldName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autoemail to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares"), _
     System.ComponentModel.Description("] delimited string of compares that need to return true in order for the autoemail to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.")> _
    Public Overridable Property ConditionalCompares As String
        Get
            Return _ConditionalCompares
        End Get
        Set(ByVal Value As String)
            ' Unlike the other string setters, this one has no length check. The value is stored
            ' as text without parsing; per the column description, ']' separates compares and '|'
            ' separates the four parts of each compare, so a string with two compares holds one
            ' ']' and six '|' characters.
            If _ConditionalCompares <> Value Then
                ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
                ' Trimming applies only to the ends of the whole string. Spaces around individual
                ' ']' or '|' separators inside it are kept.
                _ConditionalCompares = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The foreign key to the associated EmailType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EmailTypeID"), _
     System.ComponentModel.Description("The foreign key to the associated EmailType.")> _
    Public Overridable Property EmailTypeID As Int32
        Get
            Return _EmailTypeID
        End Get
        Set(ByVal Value As Int32)
            ' No check is made that the EmailTypeID exists; 0 remains the unset default until a
            ' key is assigned.
            If _EmailTypeID <> Value Then
                ValueChanged("EmailTypeID", _EmailTypeID, Value)
                _EmailTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent EmailTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     System.ComponentModel.Description("The user that created this record.")> _
    Public Overridable Property CreateByUserID As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' The audit columns (creator, create date, modifier, modify date) are ordinary setters
            ' here. Nothing in this class stamps them automatically, so whoever saves the row must
            ' assign them.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date.MinValue is the unset default, so the first real date assigned always passes
            ' the guard.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     System.ComponentModel.Description("The last user to modify this record. ")> _
    Public Overridable Property ModifyByUserID As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Follows the same guard, record and store order as CreateByUserID, so reassigning the
            ' same user ID records nothing.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' The comparison uses the full Date value, including the time part, so two timestamps
            ' on the same day still count as a change.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="A flag to indicate if documents should be attached to the email based on this AutoEmailField.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AttachDocument"), _
     System.ComponentModel.Description("A flag to indicate if documents should be attached to the email based on this AutoEmailField.")> _
    Public Overridable Property AttachDocument As Boolean
        Get
            Return _AttachDocument
        End Get
        Set(ByVal Value As Boolean)
            ' A new row starts with False, so only assigning True records a change until the row
            ' is loaded or set otherwise.
            If _AttachDocument <> Value Then
                ValueChanged("AttachDocument", _AttachDocument, Value)
                _AttachDocument = Value
                If Not _bSuppressDirty Then RaiseEvent AttachDocumentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates the email should be sent manually", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ManualSend"), _
     System.ComponentModel.Description("Indicates the email should be sent manually")> _
    Public Overridable Property ManualSend As Boolean
        Get
            Return _ManualSend
        End Get
        Set(ByVal Value As Boolean)
            ' Same Boolean pattern as AttachDocument; reassigning the current value raises no
            ' ManualSendChanged event.
            If _ManualSend <> Value Then
                ValueChanged("ManualSend", _ManualSend, Value)
                _ManualSend = Value
                If Not _bSuppressDirty Then RaiseEvent ManualSendChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Base disposal runs first, and then the instance context is released. Any later read of
    ''' GlobalClass returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
