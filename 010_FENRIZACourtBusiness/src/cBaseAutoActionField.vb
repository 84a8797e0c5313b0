' Holds one row of tblAutoActionField in memory as the abstract base for cAutoActionField, with
' one typed property per column whose DBColumn attribute gives the column name, type and maximum
' length. Each column setter does nothing when the new value equals the stored one. Otherwise it
' calls ValueChanged with the old and new values, stores the value (trimming strings), and raises
' the matching Changed event unless _bSuppressDirty is set. Both constructors reset every column
' field to zero, empty or Date.MinValue and then call Init. The constructor keeps a global context
' only when it differs from the CourtDataLayer shared one, so GlobalClass falls back to the shared
' globals at each read.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Imports System
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

#Region " Base Table cAutoActionField Source "

''' <summary>
    '''  Individual Row Class for tblAutoActionField table
''' </summary>
''' <remarks></remarks>
<Serializable(), FENRIZATableInfo("tblAutoActionField", _
     "Contains information for auto-executing tasks. ", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoActionField", _
        CollectionClassName:="cAutoActionFields", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
        Category("Foreign Parents"), _
        Description("Contains information for auto-executing tasks.  - Individual Row Class for the tblAutoActionField Table")> _
Public MustInherit Class cBaseAutoActionField
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing whenever the caller passed no context or passed CourtDataLayer.GlobalsShared
    ''' itself; GlobalClass reads it through a fallback rather than directly.
    ''' </summary>
    Protected _GlobalClass As cGlobal
    ''' <summary>
    ''' Backing field for both the ID and AutoActionFieldID properties; 0 until a value is assigned.
    ''' </summary>
    Protected _AutoActionFieldID As Int32
    Protected _FieldTableName As String
    Protected _FieldName As String
    ''' <summary>
    ''' Kept exactly as stored (after trimming); this class never splits or checks the ] and |
    ''' delimited compare text described on its property.
    ''' </summary>
    Protected _ConditionalCompares As String
    Protected _ActionID As Int32
    Protected _CreateByUserID As Int32
    ''' <summary>
    ''' Date.MinValue is the starting value here, so a row whose create date was never set still
    ''' holds MinValue rather than Nothing.
    ''' </summary>
    Protected _CreateDate As DateTime
    Protected _ModifyByUserID As Int32
    Protected _ModifyDate As DateTime

    ''' <summary>
    ''' Returns the per-object context when one was supplied, otherwise the shared globals, so
    ''' callers never see Nothing from here unless the shared globals are Nothing too.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                ' Read fresh on every call rather than cached, so an object built without its own
                ' context follows whatever CourtDataLayer.GlobalsShared refers to at the time of
                ' the read.
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds a row bound to a given database and context; either argument may be Nothing or the
    ''' shared instance, in which case the shared one is used implicitly.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Every column field is reset before Init runs, so Init and any derived override see a
        ' blank row with ID 0.
        _GlobalClass = Nothing
        _AutoActionFieldID = 0
        _FieldTableName = String.Empty
        _FieldName = String.Empty
        _ConditionalCompares = String.Empty
        _ActionID = 0
        _CreateByUserID = 0
        _CreateDate = Date.MinValue
        _ModifyByUserID = 0
        _ModifyDate = Date.MinValue
        If Not pGlobal Is Nothing Then
            ' Storing the shared instance here would pin this object to it; leaving the field
            ' Nothing lets GlobalClass resolve the shared globals later instead.
            If Not pGlobal Is CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' The handle is copied into _DB_ only for a non-shared, non-Nothing database. The base
        ' constructor is still given pDB in every case.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            Me._DB_ = pDB
        End If
        ' Init is overridable, so a derived class's override runs here before that derived class's
        ' own constructor body has run.
        Call Init()
    End Sub

    ''' <summary>
    ''' Parameterless form runs the base class's parameterless constructor and never touches _DB_,
    ''' leaving the database choice to the base class.
    ''' </summary>
    Public Sub New()
        _GlobalClass = Nothing
        _AutoActionFieldID = 0
        _FieldTableName = String.Empty
        _FieldName = String.Empty
        _ConditionalCompares = String.Empty
        _ActionID = 0
        _CreateByUserID = 0
        _CreateDate = Date.MinValue
        _ModifyByUserID = 0
        _ModifyDate = Date.MinValue
        Call Init()
    End Sub

    ''' <summary>
    ''' Runs the base initialisation first, then marks the row as having no child table; reversing
    ''' the order would let the base Init overwrite the flag.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#Region " Standard Properties "

#Region " Public Properties "

    ''' <summary>
    ''' Hidden from binding and designers because it is a navigation link to the owning collection,
    ''' not a column.
    ''' </summary>
    <Description("Parent Type Collection, if Available"), ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property ParentAutoActionFields() As cAutoActionFields
        Get
            ' Returns Nothing when the row has no parent collection. CType throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(ParentCollection, cAutoActionFields)
        End Get
    End Property

    ''' <summary>
    ''' Writes the same field as AutoActionFieldID, but this setter skips the equality check,
    ''' ValueChanged and the AutoActionFieldIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _AutoActionFieldID
        End Get
        Set(ByVal Value As Integer)
            _AutoActionFieldID = Value
        End Set
    End Property

#End Region  '/ Public Properties

#Region " Events "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "AutoActionFieldID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""AutoActionFieldID"" property changes."), Category("Field Change Events")> _
    Public Event AutoActionFieldIDChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "FieldTableName" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""FieldTableName"" property changes."), Category("Field Change Events")> _
    Public Event FieldTableNameChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "FieldName" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""FieldName"" property changes."), Category("Field Change Events")> _
    Public Event FieldNameChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ConditionalCompares" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ConditionalCompares"" property changes."), Category("Field Change Events")> _
    Public Event ConditionalComparesChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ActionID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ActionID"" property changes."), Category("Field Change Events")> _
    Public Event ActionIDChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region '/ Events

#Region " Database Fields "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' The primary key for this AutoActionField record.
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this AutoActionField record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoActionFieldID"), Category("Database Fields"), _
     Description("The primary key for this AutoActionField record.")> _
    Public Overridable Property [AutoActionFieldID]() As Integer
        Get
            Return _AutoActionFieldID
        End Get
        Set(ByVal Value As Integer)
            ' The equality test means assigning the current value again calls neither ValueChanged
            ' nor the event.
            If _AutoActionFieldID <> Value Then
                ' Called before the field is overwritten so the old value passed in is still the
                ' stored one.
                Me.ValueChanged("AutoActionFieldID", _AutoActionFieldID, Value)
                _AutoActionFieldID = Value
                ' When _bSuppressDirty is set, the value and the ValueChanged call still happen;
                ' only the Changed event is held back.
                If Not _bSuppressDirty Then
                    RaiseEvent AutoActionFieldIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Database Table Name that the auto-action system should watch, set along with FieldName
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Database Table Name that the auto-action system should watch, set along with FieldName", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName"), Category("Database Fields"), _
     Description("Database Table Name that the auto-action system should watch, set along with FieldName")> _
    Public Overridable Property [FieldTableName]() As String
        Get
            Return _FieldTableName
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as empty, so assigning Nothing while the field
            ' is empty does nothing. Assigning Nothing to a non-empty field fails with
            ' NullReferenceException on the Length check below.
            If _FieldTableName <> Value Then
                ' The limit is checked on the untrimmed value. For example, 48 letters plus 3
                ' trailing spaces is 51 characters and throws, even though the trimmed text would
                ' fit in 50.
                If Value.Length > 50 Then
                    ' Thrown before ValueChanged and the assignment, so a rejected value leaves
                    ' the row unchanged and raises no event.
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("FieldTableName", _FieldTableName, Value)
                ' Stored trimmed but compared and reported untrimmed. For example, with "tblCase"
                ' stored, assigning " tblCase " passes the inequality test, calls ValueChanged and
                ' raises the event, yet the field still ends up "tblCase".
                _FieldTableName = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent FieldTableNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' Field name to monitor for AutoActions, set along with FieldTableName
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name to monitor for AutoActions, set along with FieldTableName", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), Category("Database Fields"), _
     Description("Field name to monitor for AutoActions, set along with FieldTableName")> _
    Public Overridable Property [FieldName]() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal Value As String)
            ' Same flow as FieldTableName with a 500-character limit. The check again uses the raw
            ' value, and Nothing fails on Length when the field is non-empty.
            If _FieldName <> Value Then
                If Value.Length > 500 Then
                    Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("FieldName", _FieldName, Value)
                ' Trimming happens after the length check, so the stored text may be shorter than
                ' the value passed to ValueChanged.
                _FieldName = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent FieldNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' ] delimited string of compares that need to return true in order for the autoaction to be performed. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autoaction to be performed. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares"), Category("Database Fields"), _
     Description("] delimited string of compares that need to return true in order for the autoaction to be performed. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.")> _
    Public Overridable Property [ConditionalCompares]() As String
        Get
            Return _ConditionalCompares
        End Get
        Set(ByVal Value As String)
            ' This column has no length check (MaxLength -1 in its attribute), so any length is
            ' accepted. A Nothing value reaching Trim throws NullReferenceException.
            If _ConditionalCompares <> Value Then
                Me.ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
                ' Leading and trailing spaces are removed here, so compare text that begins or
                ' ends with a space cannot be stored as given.
                _ConditionalCompares = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConditionalComparesChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' The foreign key to the associated Action record.
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The foreign key to the associated Action record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionID"), Category("Database Fields"), _
     Description("The foreign key to the associated Action record.")> _
    Public Overridable Property [ActionID]() As Integer
        Get
            Return _ActionID
        End Get
        Set(ByVal Value As Integer)
            ' Only the integer key is kept; this row holds no reference to the Action object, and
            ' changing the number does not reload any parent.
            If _ActionID <> Value Then
                Me.ValueChanged("ActionID", _ActionID, Value)
                _ActionID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ActionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' The user that created this record.
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), _
     Description("The user that created this record.")> _
    Public Overridable Property [CreateByUserID]() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The audit columns use the same setter pattern as the data columns, so changing them
            ' also goes through ValueChanged and raises their events.
            If _CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' The datetime this record was created.
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The datetime this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), _
     Description("The datetime this record was created.")> _
    Public Overridable Property [CreateDate]() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime comparison is exact to the tick, so a value that differs only by
            ' milliseconds still counts as a change.
            If _CreateDate <> Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' The last user to modify this record.
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), _
     Description("The last user to modify this record.")> _
    Public Overridable Property [ModifyByUserID]() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''--------------------------------------------------------------------------------
    ''' <summary>
    ''' The last datetime this record was modified.
    ''' </summary>
    ''' <remarks></remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last datetime this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), _
     Description("The last datetime this record was modified.")> _
    Public Overridable Property [ModifyDate]() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region  '/ Database Fields

#End Region '/ Standard Properties

#Region "Dispose Overrides"

    ''' <summary>
    ''' The base class disposes first; the context reference is cleared afterwards.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After disposal GlobalClass no longer returns a per-object context and falls back to
        ' CourtDataLayer.GlobalsShared.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class '/ cBaseAutoActionField

#End Region '/ Base Table cAutoActionField Source
