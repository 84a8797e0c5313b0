' Defines the base row object for tblMotionResult. Each instance holds one motion result's code,
' description, conditions flag, display order and create/modify audit columns in protected backing
' fields. Each column setter ignores a value equal to the current one. Otherwise it passes the old
' and new value to the inherited ValueChanged before overwriting the field, then raises that
' field's change event unless _bSuppressDirty is set. The constructors keep a cGlobal and a
' database only when they differ from the shared instances, and they call Init last. Dispose drops
' the held cGlobal, so GlobalClass falls back to GlobalsShared.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.FENRIZADataBase
Imports FENRIZA.SharedRemoting.FENRIZABaseClassItem
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Drawing
Imports FENRIZA.SharedRemoting.PTGCSType
Imports ElvaRo

#End Region

#Region " cBaseMotionResult Auto Generated Base Class "

'**********************************************************************************
'* This class is generated once. All improvements or changes should be done at
'* the cMotionResult class level (which inherits from this class).
'**********************************************************************************

<Serializable(), _
FENRIZATableInfoAttribute("tblMotionResult", "Stores info for the results of a motion", FENRIZATableInfoAttribute.eClassType.Normal, _
                      FENRIZATableInfoAttribute.eCollectionOrItem.Item, _
                      SingleClassName:="cMotionResult", CollectionClassName:="cMotionResults", _
                      IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False), _
CategoryAttribute("Foreign Parents"), _
DescriptionAttribute("Stores info for the results of a motion - Individual Row Class for the tblMotionResult Table")> _
Public MustInherit Class cBaseMotionResult
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Set only when the constructor receives a cGlobal that is non-null and not GlobalsShared;
    ''' Nothing here means the shared instance is used.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Resolves which cGlobal to use: the instance-specific one if one is held, otherwise
    ''' GlobalsShared. Callers therefore use this property rather than reading _GlobalClass
    ''' directly.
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
    ''' The base constructor receives pDB first. After that, pGlobal and pDB are kept only when each
    ''' is non-null and not the shared instance. For example, passing GlobalsShared leaves
    ''' _GlobalClass as Nothing, and GlobalClass resolves that back to GlobalsShared. Init runs
    ''' last, so it sees both assignments.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is overwritten only for a distinct, non-null database; a Nothing or shared pDB
        ' leaves whatever the base constructor set.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Me.Init()
    End Sub

    ''' <summary>
    ''' Relies on the implicit base parameterless constructor and sets neither a cGlobal nor a
    ''' database, so GlobalClass resolves to GlobalsShared.
    ''' </summary>
    Public Sub New()
        Me.Init()
    End Sub

    #Region " Backing Fields "

    ''' <summary>
    ''' Fields start at zero, String.Empty, False and Date.MinValue until a setter changes them;
    ''' Date.MinValue is the unset value for both date columns.
    ''' </summary>
    Protected _MotionResultID As Integer = 0
    Protected _MotionResultCode As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _RequireConditions As Boolean = False
    Protected _DisplaySequence As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

    #End Region

    #Region " Common Properties and Methods "

    ''' <summary>
    ''' The base initialisation runs first and _HasChildTable is set to False after it, so the base
    ''' cannot leave a different value behind.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        MyBase._HasChildTable = False
    End Sub

    <Bindable(False), ListBindable(False), _
     BrowsableAttribute(False), _
     DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentMotionResults() As cMotionResults
        Get
            ' Casts the owning collection. A Nothing ParentCollection gives Nothing, and a parent
            ' collection of any other type throws InvalidCastException.
            Return CType(Me.ParentCollection, cMotionResults)
        End Get
    End Property

    ''' <summary>
    ''' Exposes the primary key through the base ID contract. This setter writes _MotionResultID
    ''' directly, so, unlike MotionResultID, it neither calls ValueChanged nor raises
    ''' MotionResultIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return Me._MotionResultID
        End Get
        Set(value As Integer)
            Me._MotionResultID = value
        End Set
    End Property

    ''' <summary>
    ''' Each of these events is raised only by its own property setter, only after the field has
    ''' actually changed, and only while _bSuppressDirty is False.
    ''' </summary>
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""MotionResultID"" property changes.")> Public Event MotionResultIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""MotionResultCode"" property changes.")> Public Event MotionResultCodeChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""Description"" property changes.")> Public Event DescriptionChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""RequireConditions"" property changes.")> Public Event RequireConditionsChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""DisplaySequence"" property changes.")> Public Event DisplaySequenceChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblMotionResult", MaxLength:=4, ColumnName:="MotionResultID", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Primary key for tblMotionResult")> _
    Public Overridable Property MotionResultID() As Integer
        Get
            Return Me._MotionResultID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value returns without any effect, so assigning the current key neither
            ' calls ValueChanged nor raises the event.
            If Not Me._MotionResultID = Value Then

                ' ValueChanged must run before the assignment because it is handed the old value;
                ' reversing these two lines would pass the new value as both old and new.
                Me.ValueChanged("MotionResultID", Me._MotionResultID, Value)
                Me._MotionResultID = Value

                ' With _bSuppressDirty set, the field still changes and ValueChanged is still
                ' called; only the event is withheld.
                If Me._bSuppressDirty = False Then
                    RaiseEvent MotionResultIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code", MaxLength:=50, ColumnName:="MotionResultCode", DefaultValue:="", NativeType:="varchar", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Code")> _
    Public Overridable Property MotionResultCode() As String
        Get
            Return Me._MotionResultCode
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' to an empty code is ignored. Assigning Nothing to a non-empty code reaches
            ' Value.Length and throws NullReferenceException.
            If Not Me._MotionResultCode = Value Then

                ' The limit of 50 matches MaxLength in the DBColumn attribute, and it is tested
                ' before trimming. For example, 48 characters plus 3 trailing spaces (51) throws,
                ' even though the trimmed text would fit.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                Me.ValueChanged("MotionResultCode", Me._MotionResultCode, Value)
                ' The stored text is trimmed, and later comparisons use that trimmed form.
                ' Assigning "ABC " over "ABC" therefore counts as a change and raises the event,
                ' yet the field stays "ABC".
                Me._MotionResultCode = Value.Trim
                If Me._bSuppressDirty = False Then
                    RaiseEvent MotionResultCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=250, ColumnName:="Description", DefaultValue:="", NativeType:="varchar", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Description")> _
    Public Overridable Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            If Not Me._Description = Value Then

                ' Same rules as MotionResultCode with a limit of 250: length is measured before
                ' trimming, Nothing behaves as described there, and the trimmed text is what is
                ' kept.
                If Value.Length > 250 Then
                    Throw New MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                Me.ValueChanged("Description", Me._Description, Value)
                Me._Description = Value.Trim
                If Me._bSuppressDirty = False Then
                    RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not conditions for the result are required.", MaxLength:=1, ColumnName:="RequireConditions", DefaultValue:="", NativeType:="bit", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Flag to indicate whether or not conditions for the result are required.")> _
    Public Overridable Property RequireConditions() As Boolean
        Get
            Return Me._RequireConditions
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean, integer and date setters store the value exactly as given, with no
            ' range or length check.
            If Not Me._RequireConditions = Value Then

                Me.ValueChanged("RequireConditions", Me._RequireConditions, Value)
                Me._RequireConditions = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent RequireConditionsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The order in which to display this record.", MaxLength:=4, ColumnName:="DisplaySequence", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("The order in which to display this record.")> _
    Public Overridable Property DisplaySequence() As Integer
        Get
            Return Me._DisplaySequence
        End Get
        Set(ByVal Value As Integer)
            If Not Me._DisplaySequence = Value Then

                Me.ValueChanged("DisplaySequence", Me._DisplaySequence, Value)
                Me._DisplaySequence = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent DisplaySequenceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, ColumnName:="CreateByUserID", DefaultValue:="((0))", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._CreateByUserID = Value Then

                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
                Me._CreateByUserID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.[DateTime], PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, ColumnName:="CreateDate", DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As Date)
            If Not Me._CreateDate = Value Then

                Me.ValueChanged("CreateDate", Me._CreateDate, Value)
                Me._CreateDate = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, ColumnName:="ModifyByUserID", DefaultValue:="((0))", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._ModifyByUserID = Value Then

                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
                Me._ModifyByUserID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.[DateTime], PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, ColumnName:="ModifyDate", DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As Date)
            If Not Me._ModifyDate = Value Then

                Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
                Me._ModifyDate = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    #End Region

    ''' <summary>
    ''' Base disposal runs first, then the cGlobal reference is released; after this, GlobalClass
    ''' returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._GlobalClass = Nothing
    End Sub

End Class

#End Region
