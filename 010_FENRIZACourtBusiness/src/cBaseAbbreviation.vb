' Maps the tblAbbreviation table onto two abstract base types: a collection that loads rows by
' primary key and finds items by key, and an item that holds one row's columns as change-tracked
' properties. Both keep an optional per-instance cGlobal pointer that falls back to GlobalsShared
' when unset. Both constructors let a database object replace the inherited one only when it is
' neither Nothing nor DataBaseShared, and both call Init once the pointers are settled. Each item
' setter reports the old and new value through ValueChanged before storing, then raises its own
' Changed event unless _bSuppressDirty is set.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblAbbreviation", _
"(tblAbbreviation table has no MS_Description Extended Property)", _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cAbbreviation", _
CollectionClassName:="cAbbreviations", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False), _
Description("Collection of cAbbreviation objects for tblAbbreviation Table - " & "(tblAbbreviation table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseAbbreviations

Inherits SharedRemoting.FENRIZABaseClassCollection(Of cAbbreviation)

''' <summary>
''' Holds a cGlobal only when a caller supplied one other than the shared instance; while it stays
''' Nothing, GlobalClass returns GlobalsShared instead.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing

<Description("Global Class Instance Pointer")> _
Public ReadOnly Property GlobalClass() As cGlobal
    Get
        If _GlobalClass Is Nothing = False Then
            Return _GlobalClass
        Else
            Return GlobalsShared
        End If
    End Get
End Property

''' <summary>
''' Parameterized Constructor for tblAbbreviation table.  Passes the Database and Global pointers to the base class.
''' </summary>
''' <param name="pDB">See DB Property</param>
''' <param name="pGlobal">See GlobalClass Property</param>
Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
ByVal pGlobal As FENRIZA.Court.Business.cGlobal)

    MyBase.New(pDB)

    ' Storing the shared instance here would add nothing, because the getter already returns
    ' GlobalsShared when the field is Nothing, so only a distinct non-null cGlobal is kept.
    If (pGlobal Is Nothing = False) AndAlso (pGlobal Is GlobalsShared = False) Then
        _GlobalClass = pGlobal
    End If

    ' Passing Nothing or DataBaseShared leaves _DB_ as the base constructor set it; only a
    ' different database object overrides it.
    If (pDB Is DataBaseShared = False) AndAlso (pDB Is Nothing = False) Then
        MyBase._DB_ = pDB
    End If

    ' Init runs after both pointer checks, so anything it does sees the final global and database
    ' settings.
    Init()

End Sub

''' <summary>
''' Default Constructor
''' </summary>
Public Sub New()

    ' No pointers are set on this path, so GlobalClass resolves to GlobalsShared and the database
    ' is whatever the base default constructor provides.
    MyBase.New()
    Init()

End Sub

<Description("Load a collection based on the " & _
"PK_tblAbbreviation index on the " & _
"AbbreviationID column (PRIMARY KEY)"), _
Category("IndexBasedLoadBy"), _
SharedRemoting.Attributes.IndexInfoItem("PK_tblAbbreviation", _
"", True, True, True, "tblAbbreviation", "AbbreviationID")> _
Public Overridable Function LoadByAbbreviationID(ByVal pAbbreviationID As Integer) As Integer

    ' The column list and table name come from the base class, and the key is bound as a parameter
    ' rather than joined into the text. WITH (NOLOCK) makes SQL Server read without taking shared
    ' locks, so rows from uncommitted transactions can be returned.
    Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
        " WITH (NOLOCK) WHERE AbbreviationID = @AbbreviationID"

    Dim oParameterCommand As Common.DbCommand = _DB.GetCommand(strSQL)
    oParameterCommand.Parameters.Add( _
     _DB.Param("@AbbreviationID", pAbbreviationID))

    ' The result of Load is returned unchanged; the command is disposed only after Load has
    ' finished with it.
    Dim iReturnValue As Integer = Load(oParameterCommand)
    oParameterCommand.Dispose()

    Return iReturnValue

End Function

<Description("Get an object in this collection based on the " & _
"PK_tblAbbreviation index on the " & _
"AbbreviationID column (PRIMARY KEY)"), _
Category("IndexBasedGetBy")> _
Public Overridable Function GetByAbbreviationID(ByVal pAbbreviationID As Integer) As cAbbreviation

    ' No SQL is built here; the column name and key go to GetItemByFieldValue, which works on this
    ' collection rather than issuing the query that LoadByAbbreviationID runs.
    Return GetItemByFieldValue("AbbreviationID", pAbbreviationID)

End Function

''' <summary>
''' Dispose Method for tblAbbreviation table
''' </summary>
''' <param name="disposing">Flag indicating whether Garbage Collection is disposing this object (since it is IDisposable)</param>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    MyBase.Dispose(disposing)
    ' The pointer is cleared after base disposal, so a later GlobalClass read returns
    ' GlobalsShared rather than the caller-supplied instance.
    _GlobalClass = Nothing

End Sub

End Class

<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblAbbreviation", _
"(tblAbbreviation table has " & _
"no MS_Description Extended Property)", _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cAbbreviation", _
CollectionClassName:="cAbbreviations", _
IsAdminClass:=False, _
HasGlobalPointer:=True, _
IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("(tblAbbreviation table has no MS_Description Extended Property) - Individual Row Class for the tblAbbreviation Table")> _
Public MustInherit Class cBaseAbbreviation

Inherits SharedRemoting.FENRIZABaseClassItem

''' <summary>
''' Same per-instance pointer and GlobalsShared fallback rule as in the collection type.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing

<Description("Global Class Instance Pointer")> _
Public ReadOnly Property GlobalClass() As cGlobal
    Get
        If _GlobalClass Is Nothing = False Then
            Return _GlobalClass
        Else
            Return GlobalsShared
        End If
    End Get
End Property

''' <summary>
''' Backing fields start at 0, empty text and Date.MinValue, which is what a freshly constructed
''' item reports until loaded or set; the date attributes record getdate() as the column default.
''' </summary>
Protected _AbbreviationID As Integer = 0
Protected _Abbreviation As String = String.Empty
Protected _Substitution As String = String.Empty
Protected _Description As String = String.Empty
Protected _CreateByUserID As Integer = 0
Protected _CreateDate As Date = Date.MinValue
Protected _ModifyByUserID As Integer = 0
Protected _ModifyDate As Date = Date.MinValue

''' <summary>
''' Parameterized Constructor for tblAbbreviation table.  Passes the Database and Global pointers to the base class.
''' </summary>
''' <param name="pDB">See DB Property</param>
''' <param name="pGlobal">See GlobalClass Property</param>
Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
 ByVal pGlobal As FENRIZA.Court.Business.cGlobal)

    MyBase.New(pDB)

    ' Same rules as the collection constructor: only a distinct non-null global or database object
    ' is kept.
    If (pGlobal Is Nothing = False) AndAlso (pGlobal Is GlobalsShared = False) Then
        _GlobalClass = pGlobal
    End If

    If (pDB Is DataBaseShared = False) AndAlso (pDB Is Nothing = False) Then
        MyBase._DB_ = pDB
    End If

    Init()

End Sub

''' <summary>
''' Default Constructor
''' </summary>
Public Sub New()

    MyBase.New()
    Init()

End Sub

''' <summary>
''' Overridden Init method which sets the _HasChildTable variable to indicate if this class has a child table.
''' </summary>
Public Overrides Sub Init()

    MyBase.Init()
    ' Assigned after MyBase.Init so this value wins over anything the base sets; tblAbbreviation
    ' items report no child table.
    _HasChildTable = False

End Sub

<Description("Parent Type Collection, if Available"), _
 Bindable(False), _
 ListBindable(False), _
 Browsable(False)> _
Public Overridable ReadOnly Property ParentAbbreviations() As cAbbreviations
    Get
        ' Returns the inherited ParentCollection typed as cAbbreviations; its attributes keep it
        ' out of designers and data binding.
        Return ParentCollection
    End Get
End Property

''' <summary>
''' ID reads and writes the same field as AbbreviationID, but its setter calls no ValueChanged and
''' raises no AbbreviationIDChanged event.
''' </summary>
Public Overrides Property [ID]() As Integer
    Get
        Return _AbbreviationID
    End Get
    Set(ByVal Value As Integer)
        _AbbreviationID = Value
    End Set
End Property

#Region " tblAbbreviation Public Events "

<Description("Event fired when the value in the ""AbbreviationID"" property changes."), _
Category("Field Change Events")> _
Public Event AbbreviationIDChanged As EventHandler

<Description("Event fired when the value in the ""Abbreviation"" property changes."), _
Category("Field Change Events")> _
Public Event AbbreviationChanged As EventHandler

<Description("Event fired when the value in the ""Substitution"" property changes."), _
Category("Field Change Events")> _
Public Event SubstitutionChanged As EventHandler

<Description("Event fired when the value in the ""Description"" property changes."), _
Category("Field Change Events")> _
Public Event DescriptionChanged As EventHandler

<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
Category("Field Change Events")> _
Public Event CreateByUserIDChanged As EventHandler

<Description("Event fired when the value in the ""CreateDate"" property changes."), _
Category("Field Change Events")> _
Public Event CreateDateChanged As EventHandler

<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As EventHandler

<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
Category("Field Change Events")> _
Public Event ModifyDateChanged As EventHandler

#End Region

<SharedRemoting.Attributes.DBColumn(False, Data.DbType.Int32, _
PrimaryKey:=True, Description:="PrimaryKey", _
 MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
 ColumnName:="AbbreviationID"), _
Description("PrimaryKey"), Category("Database Fields")> _
Public Overridable Property AbbreviationID() As Integer
    Get
        Return _AbbreviationID
    End Get
    Set(Value As Integer)
        ' Each setter acts only on a real change, and this order holds for every property below.
        ' ValueChanged is called before the assignment so it still sees the old value. The Changed
        ' event fires only while _bSuppressDirty is False.
        If _AbbreviationID <> Value Then
            ValueChanged("AbbreviationID", _AbbreviationID, Value)
            _AbbreviationID = Value
            If _bSuppressDirty = False Then RaiseEvent AbbreviationIDChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

<SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, _
            PrimaryKey:=False, Description:="Abbreviation Code", _
             MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
             ColumnName:="Abbreviation"), _
Description("Abbreviation Code"), Category("Database Fields")> _
Public Overridable Property Abbreviation() As String
    Get
        Return _Abbreviation
    End Get
    Set(Value As String)
        If _Abbreviation <> Value Then
            ' The 50-character limit is checked before trimming: "ABC" followed by 48 spaces is 51
            ' characters and throws, even though it would be stored as "ABC". Value must not be
            ' Nothing once it differs from the stored text, since Length is read directly.
            If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
            ValueChanged("Abbreviation", _Abbreviation, Value)
            ' The trimmed text is stored while ValueChanged received the untrimmed value. Setting
            ' "ABC " over a stored "ABC" therefore counts as a change, raises the event, and
            ' stores "ABC" again.
            _Abbreviation = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent AbbreviationChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

<SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, _
            PrimaryKey:=False, Description:="Substition for Abbreviation Code", _
             MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
             ColumnName:="Substitution"), _
Description("Substition for Abbreviation Code"), Category("Database Fields")> _
Public Overridable Property Substitution() As String
    Get
        Return _Substitution
    End Get
    Set(Value As String)
        If _Substitution <> Value Then
            ' Same check-then-trim order as Abbreviation, with the 255-character limit matching
            ' this column's MaxLength in the DBColumn attribute.
            If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
            ValueChanged("Substitution", _Substitution, Value)
            _Substitution = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent SubstitutionChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

<SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, _
            PrimaryKey:=False, Description:="Description for Abbreviation", _
             MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
             ColumnName:="Description"), _
Description("Description for Abbreviation"), Category("Database Fields")> _
Public Overridable Property Description() As String
    Get
        Return _Description
    End Get
    Set(Value As String)
        If _Description <> Value Then
            ' The 255-character limit applies to the untrimmed value, as in Substitution.
            If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
            ValueChanged("Description", _Description, Value)
            _Description = Value.Trim
            If _bSuppressDirty = False Then RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

<SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, _
            PrimaryKey:=False, Description:="Party ID that created this record", _
             MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
             ColumnName:="CreateByUserID"), _
Description("Party ID that created this record"), Category("Database Fields")> _
Public Overridable Property CreateByUserID() As Integer
    Get
        Return _CreateByUserID
    End Get
    Set(Value As Integer)
        ' Integer and date setters store the value exactly as given, with no range check.
        If _CreateByUserID <> Value Then
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

<SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, _
            PrimaryKey:=False, Description:="The date/time this record was created.", _
             MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
             ColumnName:="CreateDate"), _
Description("The date/time this record was created."), Category("Database Fields")> _
Public Overridable Property CreateDate() As Date
    Get
        Return _CreateDate
    End Get
    Set(Value As Date)
        ' Comparison is on the full Date value, so a change in the time part alone counts as a
        ' change.
        If _CreateDate <> Value Then
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

<SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, _
            PrimaryKey:=False, Description:="Party ID that last modified this record.", _
             MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
             ColumnName:="ModifyByUserID"), _
Description("Party ID that last modified this record."), Category("Database Fields")> _
Public Overridable Property ModifyByUserID() As Integer
    Get
        Return _ModifyByUserID
    End Get
    Set(Value As Integer)
        If _ModifyByUserID <> Value Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

<SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, _
            PrimaryKey:=False, Description:="The last date/time this record was modified.", _
             MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
             ColumnName:="ModifyDate"), _
Description("The last date/time this record was modified."), Category("Database Fields")> _
Public Overridable Property ModifyDate() As Date
    Get
        Return _ModifyDate
    End Get
    Set(Value As Date)
        If _ModifyDate <> Value Then
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End If
    End Set
End Property

''' <summary>
''' Dispose Method for tblAbbreviation table
''' </summary>
''' <param name="disposing">Flag indicating whether Garbage Collection is disposing this object (since it is IDisposable)</param>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    MyBase.Dispose(disposing)
    ' Clearing the pointer after base disposal makes GlobalClass fall back to GlobalsShared from
    ' here on.
    _GlobalClass = Nothing

End Sub

End Class
