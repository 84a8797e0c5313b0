' A MustInherit base class that holds one row of the tblIcpActivity table in protected fields and
' exposes each column through a property. Every column setter follows the same path: it ignores a
' value equal to the stored one, reports the old and new value to the inherited ValueChanged,
' stores the value (strings trimmed, Nothing turned into an empty string), and raises that
' column's changed event unless _bSuppressDirty is set. The constructors can bind a database and a
' cGlobal that differ from the shared CourtDataLayer instances, then run Init. GlobalClass falls
' back to the shared globals whenever no private instance was kept, and Dispose drops that private
' reference.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

''' <summary>
''' The attribute metadata ties this class to tblIcpActivity and names cIcpActivity as the row class
''' and cIcpActivitys as the collection class, which matches the cast in ParentIcpActivitys.
''' </summary>
<Serializable(), FENRIZATableInfo("tblIcpActivity", _
    "(tblIcpActivity table has no MS_Description Extended Property)", _
    FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Both, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cIcpActivity", CollectionClassName:="cIcpActivitys", _
    IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), CategoryAttribute("Foreign Parents"), _
    System.ComponentModel.DescriptionAttribute("(tblIcpActivity table has no MS_Description Extended Property) - Individual Row Class for the tblIcpActivity Table")> _
Public MustInherit Class cBaseIcpActivity
    Inherits FENRIZABaseClassItem

#Region "Class Variable Declarations"

    ''' <summary>
    ''' Holds a cGlobal only when the constructor received one different from
    ''' CourtDataLayer.GlobalsShared; Nothing means GlobalClass resolves the shared instance each
    ''' time it is read.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    'PKEY
    Protected _IcpActivityID As Integer = 0
    
    'FKEYs

    Protected _CaseID As Integer = 0

    ''' <summary>
    ''' Like _CaseID, this defaults to 0 until a value is assigned.
    ''' </summary>
    Protected _EventID As Integer = 0

    ''' <summary>
    ''' The setter keeps this field non-null and trimmed, and rejects input longer than 50
    ''' characters.
    ''' </summary>
    Protected _ActionTaken As String = String.Empty
    
    ''' <summary>
    ''' The setter keeps this field non-null and trimmed, and rejects input longer than 100
    ''' characters.
    ''' </summary>
    Protected _SourceTableName As String = String.Empty
    
    ''' <summary>
    ''' Defaults to 0 until a value is assigned.
    ''' </summary>
    Protected _SourceTableID As Integer = 0
    
    ''' <summary>
    ''' The setter keeps this field non-null and trimmed; unlike the other string columns it has no
    ''' length check (MaxLength is -1 in its DBColumn attribute).
    ''' </summary>
    Protected _ActionInformation As String = String.Empty

    ''' <summary>
    ''' Defaults to 0, matching the column default ((0)) declared on its property.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    
    ''' <summary>
    ''' Date.MinValue until assigned, so the setter's equality check makes assigning Date.MinValue
    ''' to a new instance a no-op with no ValueChanged call and no event.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    
    ''' <summary>
    ''' Defaults to 0, matching the column default ((0)) declared on its property.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
    
    ''' <summary>
    ''' Like _CreateDate, this starts at Date.MinValue, so assigning that same value to a new
    ''' instance does nothing.
    ''' </summary>
    Protected _ModifyDate As Date = Date.MinValue
    
#End Region 'End of Class Variable Declarations

#Region "Constructors"
    ''' <summary>
    ''' Initializes a new instance of the <see cref="cIcpActivity" /> class.
    ''' </summary>
    ''' <param name="pDB">The p DB.</param>
    ''' <param name="pGlobal">The p global class.</param>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor runs before any of this class's own assignments, so anything it
        ' sets up is already in place when the checks below run.
        MyBase.New(pDB)

        ' Passing the shared globals, or Nothing, leaves _GlobalClass as Nothing, so GlobalClass
        ' returns whatever CourtDataLayer.GlobalsShared is at the moment it is read rather than a
        ' captured copy of the reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is overwritten only for a non-null database that is not
        ' CourtDataLayer.DataBaseShared; in every other case it keeps whatever value the base
        ' constructor left.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init is called last, after both references are settled. Because Init is overridable, a
        ' derived override runs here before the derived class's own constructor body.
        Init()
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cIcpActivity" /> class.
    ''' </summary>
    Public Sub New()
        ' No database or cGlobal is supplied, so _GlobalClass stays Nothing and GlobalClass always
        ' returns the shared globals.
        MyBase.New()

        Init()
    End Sub

    ''' <summary>
    ''' Initializes variables for this class.
    ''' </summary>
    Public Overrides Sub Init()
        ' The base Init runs first, so the _HasChildTable assignment after it wins over any value
        ' the base sets.
        MyBase.Init()
        ' This row type is marked as having no child table.
        _HasChildTable = False
    End Sub

#End Region

#Region "Object Specific Properties"

    ''' <summary>
    ''' Gets the Global Class.
    ''' </summary>
    ''' <value>The Global Class.</value>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Prefer the instance kept by the constructor. Otherwise fall back to the shared one,
            ' which may itself be Nothing if CourtDataLayer.GlobalsShared has not been set.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets the Parent Collection.
    ''' </summary>
    ''' <value>The parent collection.</value>
    <ComponentModel.Bindable(False), _
    ComponentModel.ListBindable(False), ComponentModel.Browsable(False),System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentIcpActivitys() As cIcpActivitys
        Get
            ' CType returns Nothing when ParentCollection is Nothing, and throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(ParentCollection, cIcpActivitys)
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the ID.
    ''' </summary>
    ''' <value>The ID.</value>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as the IcpActivityID property.
            Return _IcpActivityID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the IcpActivityID setter, this writes _IcpActivityID directly. It skips the
            ' equality check, the ValueChanged call and the IcpActivityIDChanged event, so a
            ' change made through ID is never reported.
            _IcpActivityID = Value
        End Set
    End Property
#End Region
        
#Region "Change Events"
    ''' <summary>
    ''' Event fired when the value in the "IcpActivityID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""IcpActivityID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event IcpActivityIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "EventID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""EventID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event EventIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ActionTaken" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ActionTaken"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event ActionTakenChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "SourceTableName" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""SourceTableName"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event SourceTableNameChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "SourceTableID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""SourceTableID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event SourceTableIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ActionInformation" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ActionInformation"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event ActionInformationChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#Region " Column Properties "

    ''' <summary>
    ''' All column properties from here on share one setter pattern; only the string setters add
    ''' trimming and, for two of them, a length limit.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, _
            DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IcpActivityID")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property [IcpActivityID]() As Integer
        Get
            Return _IcpActivityID
        End Get
        Set(ByVal Value As Integer)
            ' The inequality test means that assigning the current value never calls ValueChanged
            ' or raises the event.
            If _IcpActivityID <> Value Then
                ' ValueChanged must be called before the field is overwritten, because it is
                ' handed the old value read from the field itself.
                ValueChanged("IcpActivityID", _IcpActivityID, Value)
                _IcpActivityID = Value
                ' _bSuppressDirty only silences the changed event; ValueChanged above has already
                ' been called either way.
                If Not _bSuppressDirty Then
                    RaiseEvent IcpActivityIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as IcpActivityID: an equal value is ignored and ValueChanged receives the old
    ''' value before the field changes.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, _
            DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property [CaseID]() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as CaseID, with EventIDChanged raised unless _bSuppressDirty is set.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, _
            DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EventID")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property [EventID]() As Integer
        Get
            Return _EventID
        End Get
        Set(ByVal Value As Integer)
            If _EventID <> Value Then
                ValueChanged("EventID", _EventID, Value)
                _EventID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent EventIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar Field.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, _
            DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ActionTaken")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property [ActionTaken]() As String
        Get
            Return _ActionTaken
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and "" as equal, so assigning Nothing while the
            ' field is empty does nothing. The comparison uses the untrimmed input, so assigning "
            ' Filed" when "Filed" is stored counts as a change.
            If _ActionTaken <> Value Then
                ' The limit applies to the untrimmed input. For example, 48 characters plus 3
                ' trailing spaces is 51 and throws, even though only 48 would be stored. The
                ' exception is raised before ValueChanged, so the field and change tracking stay
                ' untouched.
                If value IsNot Nothing AndAlso value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the raw input, while the field stores the trimmed form.
                ' For example, " Filed " is reported but "Filed" is kept, so the reported new
                ' value can differ from what the getter returns.
                ValueChanged("ActionTaken", _ActionTaken, Value)
                ' If(Value, String.Empty) turns Nothing into "" before Trim, so the field never
                ' holds Nothing and Trim never runs on a null reference.
                _ActionTaken = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ActionTakenChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string rules as ActionTaken, but with a 100-character limit.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=100, _
            DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property [SourceTableName]() As String
        Get
            Return _SourceTableName
        End Get
        Set(ByVal Value As String)
            If _SourceTableName <> Value Then
                ' The untrimmed length is checked, so padding alone can push a value over 100
                ' characters and raise MaxLengthExceededException before anything is recorded.
                If value IsNot Nothing AndAlso value.Length > 100 Then
                    Throw New MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' As with ActionTaken, the reported new value is the raw input, while the stored
                ' value is trimmed.
                ValueChanged("SourceTableName", _SourceTableName, Value)
                _SourceTableName = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same equality-gated ValueChanged and event sequence as CaseID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, _
            DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property [SourceTableID]() As Integer
        Get
            Return _SourceTableID
        End Get
        Set(ByVal Value As Integer)
            If _SourceTableID <> Value Then
                ValueChanged("SourceTableID", _SourceTableID, Value)
                _SourceTableID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Long VarChar Field.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=-1, _
            DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ActionInformation")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property [ActionInformation]() As String
        Get
            Return _ActionInformation
        End Get
        Set(ByVal Value As String)
            ' There is no length check here, so any length is accepted. Nothing and "" still
            ' compare equal, and a value differing only by surrounding spaces counts as a change.
            If _ActionInformation <> Value Then
                ValueChanged("ActionInformation", _ActionInformation, Value)
                ' The value is stored trimmed and never as Nothing, while ValueChanged above was
                ' given the untrimmed input.
                _ActionInformation = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ActionInformationChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ((0)) default recorded in the attribute matches the field's initial value of 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, _
            DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Party ID that created this record.")> _
    Public Overridable Property [CreateByUserID]() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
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
    ''' The attribute records a database default of getdate(), while the in-memory field starts at
    ''' Date.MinValue.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, _
            DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The date/time this record was created.")> _
    Public Overridable Property [CreateDate]() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison is exact to the tick, so a value that differs only in time of day
            ' still counts as a change.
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
    ''' Same integer pattern as CreateByUserID, including the ((0)) column default.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, _
            DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Party ID that last modified this record.")> _
    Public Overridable Property [ModifyByUserID]() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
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
    ''' Same as CreateDate: the attribute records getdate() as the database default, while the field
    ''' starts at Date.MinValue.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, _
            DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("The last date/time this record was modified.")> _
    Public Overridable Property [ModifyDate]() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' An equal date is ignored, so reassigning the stored timestamp calls neither
            ' ValueChanged nor ModifyDateChanged.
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

#Region "Methods"

    ''' <summary>
    ''' Releases unmanaged and - optionally - managed resources
    ''' </summary>
    ''' <param name="disposing"><c>true</c> to release both managed and unmanaged resources; <c>false</c> to release only unmanaged resources.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs before the private cGlobal reference is cleared. After this,
        ' GlobalClass falls back to the shared globals.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
