' Defines the row base class for tblEFileReRecording and the concrete row and collection classes
' built on it. The base class keeps one protected field per column and exposes each through an
' overridable property. Each setter does nothing when the value is unchanged. Otherwise it passes
' the old and new value to ValueChanged, stores the new one, and raises that field's Changed event
' unless _bSuppressDirty is set. Both constructors end in Init. A global object is kept only when
' it differs from GlobalsShared, which GlobalClass falls back to.
Imports System
Imports ElvaRo
Imports System.Data.SqlClient
Imports System.Data
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Serializable lets the runtime's formatters serialize instances; the FENRIZATableInfo arguments
''' tie this class to tblEFileReRecording and name cEFileReRecording and cEFileReRecordings as its
''' single and collection classes.
''' </summary>
<Serializable(), FENRIZATableInfo("tblEFileReRecording", "(tblEFileReRecording table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEFileReRecording", CollectionClassName:="cEFileReRecordings", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblEFileReRecording table has no MS_Description Extended Property) - Individual Row Class for the tblEFileReRecording Table")> _
Public MustInherit Class cBaseEFileReRecording
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global object other than GlobalsShared;
    ''' Dispose clears it again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Never returns the field's Nothing: an unset or cleared field yields GlobalsShared instead.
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

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Storing GlobalsShared here would be redundant, since GlobalClass already falls back to
        ' it when the field is Nothing.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' pDB has already gone to the base constructor; _DB_ is assigned here only for a non-null
        ' database that is not DataBaseShared.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last so it sees whatever _GlobalClass and _DB_ were set above.
        Init()
    End Sub
    ''' <summary>
    ''' Uses the base class's parameterless constructor, so _GlobalClass stays Nothing and
    ''' GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Base initialization runs first, then this row type marks itself as having no child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        _HasChildTable = False
    End Sub

#Region " Primary Key and Name PROPERTIES "
    ''' <summary>
    ''' Shared backing field for both ID and EFileReRecordingID; starts at 0.
    ''' </summary>
    Protected _EFileReRecordingID As Integer = 0


    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentEFileReRecordings() As cEFileReRecordings
        Get
            ' CType returns Nothing when ParentCollection is Nothing and throws
            ' InvalidCastException when it holds some other collection type.
            Return CType(Me.ParentCollection, cEFileReRecordings)
        End Get
    End Property


    ''' <summary>
    ''' Writes the same field as EFileReRecordingID, but directly: setting ID calls no ValueChanged
    ''' and raises no EFileReRecordingIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _EFileReRecordingID
        End Get
        Set(ByVal Value As Integer)
            _EFileReRecordingID = Value
        End Set
    End Property

    <Description("Event fired when the value in the ""EFileReRecordingID"" property changes."), Category("Field Change Events")> _
    Public Event EFileReRecordingIDChanged As EventHandler
    ''' <summary>
    ''' PrimaryKey:=True marks this column as the table key among the DBColumn-tagged properties.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFileReRecordingID")> _
    <Category("Database Fields")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property EFileReRecordingID() As Integer
        Get
            Return _EFileReRecordingID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value returns without calling ValueChanged or raising the event.
            If _EFileReRecordingID <> Value Then
                ValueChanged("EFileReRecordingID", _EFileReRecordingID, Value)
                _EFileReRecordingID = Value
                ' The field is already updated at this point; only the event is skipped when
                ' _bSuppressDirty is set.
                If Not _bSuppressDirty Then RaiseEvent EFileReRecordingIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""ReRecordingNumber"" property changes."), Category("Field Change Events")> _
    Public Event ReRecordingNumberChanged As EventHandler
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Re recording number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReRecordingNumber")> _
    <Category("Database Fields")> _
    <Description("Re recording number")> _
    Public Overridable Property ReRecordingNumber() As String
        Get
            Return _ReRecordingNumber
        End Get
        Set(ByVal Value As String)
            ' A Nothing value is turned into an empty string, so the field never holds Nothing
            ' through this setter.
            If Value Is Nothing Then Value = String.Empty
            ' The comparison and the length check use the untrimmed value. If "12" is stored and
            ' "12 " is set, they differ, so ValueChanged gets "12" and "12 ", "12" is stored
            ' again, and the event fires.
            If _ReRecordingNumber <> Value Then
                ' Trailing spaces count toward the 255 limit, and nothing changes when it throws.
                ' Inside this setter GetCurrentMethod().Name is "set_ReRecordingNumber".
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ReRecordingNumber", _ReRecordingNumber, Value)
                ' Stores the trimmed text, while ValueChanged above received the untrimmed one.
                _ReRecordingNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ReRecordingNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Declared after its property; in VB the position of the field does not matter.
    ''' </summary>
    Protected _ReRecordingNumber As String = String.Empty

    <Description("Event fired when the value in the ""ReRecordingDate"" property changes."), Category("Field Change Events")> _
    Public Event ReRecordingDateChanged As EventHandler
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Re recording date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReRecordingDate")> _
    <Category("Database Fields")> _
    <Description("Re recording date")> _
    Public Overridable Property ReRecordingDate() As Date
        Get
            Return _ReRecordingDate
        End Get
        Set(ByVal Value As Date)
            ' Date.MinValue is the unset value, so setting any real date counts as a change.
            If _ReRecordingDate <> Value Then
                ValueChanged("ReRecordingDate", _ReRecordingDate, Value)
                _ReRecordingDate = Value
                If Not _bSuppressDirty Then RaiseEvent ReRecordingDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date.MinValue stands for a date that has not been set yet.
    ''' </summary>
    Protected _ReRecordingDate As Date = Date.MinValue

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Same unchanged-value early exit as the other setters; the date is compared exactly,
            ' including its time part.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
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

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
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

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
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

    <Description("Event fired when the value in the ""EFileID"" property changes."), Category("Field Change Events")> _
    Public Event EFileIDChanged As EventHandler
    ''' <summary>
    ''' EFileID is an ordinary non-key column here; its field is declared in the Fields region
    ''' below.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFileID")> _
    <Category("Database Fields")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property EFileID() As Integer
        Get
            Return _EFileID
        End Get
        Set(ByVal Value As Integer)
            ' Unchanged IDs return early, otherwise the old value reaches ValueChanged before it
            ' is overwritten.
            If _EFileID <> Value Then
                ValueChanged("EFileID", _EFileID, Value)
                _EFileID = Value
                If Not _bSuppressDirty Then RaiseEvent EFileIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Fields PROPERTIES "
    ''' <summary>
    ''' These fields back the properties above and start at 0 or Date.MinValue until set or loaded.
    ''' </summary>
    Protected _EFileID As Integer = 0


    Protected _CreateDate As Date = Date.MinValue


    Protected _CreateByUserID As Integer = 0


    Protected _ModifyDate As Date = Date.MinValue


    Protected _ModifyByUserID As Integer = 0


#End Region

    ''' <summary>
    ''' The base disposal runs first; clearing the field afterwards makes GlobalClass fall back to
    ''' GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class


''' <summary>
''' Concrete collection class for this table; it only forwards constructors to
''' cBaseEFileReRecordings.
''' </summary>
<Description("(tblEFileReRecording table has no MS_Description Extended Property) - Collection of cEFileReRecording objects for tblEFileReRecording Table")> _
Public Class cEFileReRecordings
    Inherits cBaseEFileReRecordings

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()

    End Sub
End Class

''' <summary>
''' Concrete row class on top of cBaseEFileReRecording; both constructors forward to the base
''' overloads above.
''' </summary>
<Description("(tblEFileReRecording table has no MS_Description Extended Property) - Individual Row Class for the tblEFileReRecording Table")> _
Public Class cEFileReRecording
    Inherits cBaseEFileReRecording

    ''' <summary>
    ''' Reaches the base constructor that stores a non-shared global object and database and then
    ''' calls Init.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Marked Obsolete so the compiler warns callers; the row it builds has no global object of its
    ''' own and relies on GlobalsShared.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()

    End Sub
End Class
