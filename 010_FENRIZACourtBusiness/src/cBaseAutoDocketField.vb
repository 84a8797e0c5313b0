' Holds one tblAutoDocketField row in memory: a watched table and field, the docket code to use,
' and a condition string. Each property setter first compares the incoming value with the stored
' one. Only when they differ does it report the old and new values to the base ValueChanged, store
' the value (trimmed for strings), and raise the matching Changed event unless _bSuppressDirty is
' set. GlobalClass returns a per-object global when one was supplied and otherwise GlobalsShared.
' Dispose drops that per-object reference.
Imports System.ComponentModel
Imports ElvaRo
Imports ElvaRo.Common.DateTimeProcessing
Imports ElvaRo.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common

''' <summary>
''' The table metadata marks this as the item class paired with the cAutoDocketFields collection,
''' with neither auditing nor modify tracking excluded.
''' </summary>
<Serializable(), FENRIZATableInfo("tblAutoDocketField", "tblAutoDocketField contains links between fields that trigger auto-dockets to be added and the DocketCodeID to use for the added case docket record.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Cls, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoDocketField", CollectionClassName:="cAutoDocketFields", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Description("tblAutoDocketField contains links between fields that trigger auto-dockets to be added and the DocketCodeID to use for the added case docket record. - Individual Row Class for the tblAutoDocketField Table"), Category("Foreign Parents")> _
Public MustInherit Class cBaseAutoDocketField
    Inherits FENRIZABaseClassItem

#Region "Local Class Parent Variable Declarations"
    ''' <summary>
    ''' Stays Nothing unless the constructor received a global object other than GlobalsShared;
    ''' GlobalClass reads it and Dispose clears it.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Local Class Variable Declarations"
    ' This defines the variables for each of the fields in the table
    Protected _AutoDocketFieldID As Integer = 0
    ''' <summary>
    ''' String fields start as String.Empty, so reading a string property on a fresh object gives an
    ''' empty string rather than Nothing.
    ''' </summary>
    Protected _FieldTableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _DocketCodeID As Integer = 0
    Protected _ConditionalCompares As String = String.Empty
    Protected _ProgramKey As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Starts at Date.MinValue; the getdate() default in the column attribute is not applied by
    ''' this class, so a new object reads Date.MinValue until a value is assigned.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
#End Region

#Region "Parent Property GlobalClass"
    ''' <summary>
    ''' Returns the per-object global only when one was stored; otherwise, including after Dispose,
    ''' it returns GlobalsShared.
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
#End Region

#Region "Class Initialization Routines"
    ' This should initialize any variables needed by the class when it is first created
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a distinct, non-Nothing global is stored, so passing Nothing or GlobalsShared gives
        ' the same GlobalClass result and leaves _GlobalClass empty.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            Me._GlobalClass = pGlobal
        End If

        ' pDB has already gone to the base constructor; it is written to _DB_ again only when it
        ' is a real database other than DataBaseShared, so the shared or Nothing case leaves _DB_
        ' as the base set it.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            MyBase._DB_ = pDB
        End If
        ' Init runs after both references are settled, so an override of Init can already read
        ' GlobalClass.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Parameterless form with no database or global; GlobalClass then resolves to GlobalsShared
    ''' unless _GlobalClass is set later.
    ''' </summary>
    Public Sub New()
        ' the other way of class initialization
        Me.Init()
    End Sub

    ' Class initialization defaults and value initialization should go here
    Public Overrides Sub Init()
        ' Calling the base first means the _HasChildTable value set below wins over any default
        ' the base assigns.
        MyBase.Init()

        ' by default you should usually not have child tables relationships
        Me._HasChildTable = False
    End Sub
#End Region

#Region "Parent Collection and ID"
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentAutoDocketFields() As cAutoDocketFields
        Get
            ' CType yields Nothing when there is no parent collection and throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(ParentCollection, cAutoDocketFields)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes the same field as AutoDocketFieldID, but its setter skips ValueChanged
    ''' and the AutoDocketFieldIDChanged event, so assigning through ID reports no change.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return Me._AutoDocketFieldID
        End Get
        Set(ByVal Value As Integer)
            Me._AutoDocketFieldID = Value
        End Set
    End Property
#End Region

#Region "Data Event Handlers"
    ''' <summary>
    ''' Each Changed event is raised by its property setter only after the new value is stored and
    ''' only while _bSuppressDirty is False; assigning an equal value raises nothing.
    ''' </summary>
    <Description("Event fired when the value in the ""AutoDocketFieldID"" property changes."), Category("Field Change Events")> _
    Public Event AutoDocketFieldIDChanged As EventHandler
    <Description("Event fired when the value in the ""FieldTableName"" property changes."), Category("Field Change Events")> _
    Public Event FieldTableNameChanged As EventHandler
    <Description("Event fired when the value in the ""FieldName"" property changes."), Category("Field Change Events")> _
    Public Event FieldNameChanged As EventHandler
    <Description("Event fired when the value in the ""DocketCodeID"" property changes."), Category("Field Change Events")> _
    Public Event DocketCodeIDChanged As EventHandler
    <Description("Event fired when the value in the ""ConditionalCompares"" property changes."), Category("Field Change Events")> _
    Public Event ConditionalComparesChanged As EventHandler
    <Description("Event fired when the value in the ""ProgramKey"" property changes."), Category("Field Change Events")> _
    Public Event ProgramKeyChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#Region "Public Properties for Database Fields"

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field of tblAutoDocketField", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoDocketFieldID")> _
    <Description("Primary key/identity field of tblAutoDocketField"), Category("Database Fields")> _
    Public Overridable Property AutoDocketFieldID() As Integer
        Get
            Return Me._AutoDocketFieldID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values fall through, so ValueChanged and the event fire only on a real change.
            If Not (Me._AutoDocketFieldID = Value) Then
                ' ValueChanged is given the old value before it is overwritten; moving this call
                ' below the assignment would pass the new value twice.
                MyBase.ValueChanged("AutoDocketFieldID", Me._AutoDocketFieldID, Value)
                Me._AutoDocketFieldID = Value
                If Not _bSuppressDirty Then RaiseEvent AutoDocketFieldIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Database Table Name that the Auto Docketing system should watch, set FieldName also", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName")> _
    <Description("Database Table Name that the Auto Docketing system should watch, set FieldName also"), Category("Database Fields")> _
    Public Overridable Property FieldTableName() As String
        Get
            Return Me._FieldTableName
        End Get
        Set(ByVal Value As String)
            If Me._FieldTableName <> Value Then
                ' The length test runs on the untrimmed value, so 49 characters plus two trailing
                ' spaces (51) throws even though the trimmed 49 would fit; a Nothing value reaches
                ' this line only when the stored text is non-empty and then fails with
                ' NullReferenceException.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                MyBase.ValueChanged("FieldTableName", Me._FieldTableName, Value)
                ' The <> check and ValueChanged use the raw value but only the trimmed text is
                ' stored, so setting " abc" over a stored "abc" reports a change and raises the
                ' event while the stored value stays "abc".
                Me._FieldTableName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' MaxLength -1 marks an unbounded column, so unlike FieldTableName this setter has no length
    ''' check.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name to monitor for AutoDocketing, set along with FieldTableName", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName")> _
    <Description("Field name to monitor for AutoDocketing, set along with FieldTableName"), Category("Database Fields")> _
    Public Overridable Property FieldName() As String
        Get
            Return Me._FieldName
        End Get
        Set(ByVal Value As String)
            ' A Nothing value passes this check only when a non-empty name is stored, and then
            ' fails at Trim with NullReferenceException.
            If Me._FieldName <> Value Then
                MyBase.ValueChanged("FieldName", Me._FieldName, Value)
                Me._FieldName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The docket code is kept as a plain integer with no lookup against tblDocketCode here; 0 is
    ''' both the field default and the column default.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="DocketCodeID form tblDocketCode to link docket codes to fields that trigger auto docket records.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> _
    <Description("DocketCodeID form tblDocketCode to link docket codes to fields that trigger auto docket records."), Category("Database Fields")> _
    Public Overridable Property DocketCodeID() As Integer
        Get
            Return Me._DocketCodeID
        End Get
        Set(ByVal Value As Integer)
            If Not (Me._DocketCodeID = Value) Then
                MyBase.ValueChanged("DocketCodeID", Me._DocketCodeID, Value)
                Me._DocketCodeID = Value
                If Not _bSuppressDirty Then RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Apart from trimming, the condition string is stored as given; nothing in this class parses
    ''' or checks the delimited format the attribute describes.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & _
vbCrLf & "FieldName is the fieldname on the autodocket object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the Fi" & _
"eldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your cl" & _
"auses with ().", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares")> _
    <Description("] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & _
vbCrLf & "FieldName is the fieldname on the autodocket object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the Fi" & _
"eldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your cl" & _
"auses with ()."), Category("Database Fields")> _
    Public Overridable Property ConditionalCompares() As String
        Get
            Return Me._ConditionalCompares
        End Get
        Set(ByVal Value As String)
            If Me._ConditionalCompares <> Value Then
                MyBase.ValueChanged("ConditionalCompares", Me._ConditionalCompares, Value)
                Me._ConditionalCompares = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Key for the record used by the application.  DO NOT ALTER unless you are a trained FENRIZA staffer.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProgramKey")> _
    <Description("Key for the record used by the application.  DO NOT ALTER unless you are a trained FENRIZA staffer."), Category("Database Fields")> _
    Public Overridable Property ProgramKey() As String
        Get
            Return Me._ProgramKey
        End Get
        Set(ByVal Value As String)
            If Me._ProgramKey <> Value Then
                ' Same 50-character limit as FieldTableName, checked before trimming; the
                ' exception carries the value, the limit, the table name and the setter's method
                ' name.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                MyBase.ValueChanged("ProgramKey", Me._ProgramKey, Value)
                Me._ProgramKey = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ProgramKeyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The create and modify audit properties below are ordinary settable values; nothing in this
    ''' class fills them in automatically.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Description("Party ID that created this record"), Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not (Me._CreateByUserID = Value) Then
                MyBase.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
                Me._CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Description("The date/time this record was created."), Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Dates compare on the full value including time of day, so assigning the same date
            ' with a different time counts as a change.
            If Me._CreateDate <> Value Then
                MyBase.ValueChanged("CreateDate", Me._CreateDate, Value)
                Me._CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Description("Party ID that last modified this record."), Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not (Me._ModifyByUserID = Value) Then
                MyBase.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
                Me._ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Description("The last date/time this record was modified."), Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As Date)
            If Me._ModifyDate <> Value Then
                MyBase.ValueChanged("ModifyDate", Me._ModifyDate, Value)
                Me._ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "IDisposable Method(s)"
    ''' <summary>
    ''' The base is disposed first, then the global reference is cleared, after which GlobalClass
    ''' returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' LOCAL OBJECT CLEANUP
        Me._GlobalClass = Nothing
    End Sub
#End Region

End Class ' cBaseAutoDocketField
