' Base classes for tblBondStatus rows: a collection that fills itself from the database by primary
' key, enum value or status text and finds loaded items by those columns, and a row class that
' holds one record's columns with change notification. Both classes resolve their global context
' and database the same way. A passed object is kept only when it is non-null and differs from the
' shared instance; otherwise the shared one applies. Loaders build a parameterized SELECT, pass it
' to the base Load and return its integer result. Row setters skip equal values, report the change
' through ValueChanged, store the value, then raise the field's event unless dirty tracking is
' suppressed.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable>
<FENRIZATableInfo("tblBondStatus", "Holds data for bond statuses.", FENRIZATableInfo.eClassType.Class, FENRIZATableInfo.eCollectionOrItem.Collection,
      ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondStatus", CollectionClassName:="cBondStatuses", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
<Description("Collection of cBondStatus objects for tblBondStatus Table - Holds data for bond statuses.")>
Public MustInherit Class cBaseBondStatuses
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cBondStatus)

#Region "Private Global Object Field"

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global distinct from GlobalsShared; Dispose
    ''' sets it back to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region "Global Class Defined Here"

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared whenever no private global is held, including after
            ' Dispose has cleared the field.
            Return If(_GlobalClass, GlobalsShared)
        End Get
    End Property

#End Region

#Region "Collection Constructors"

    ''' <summary>
    ''' The base constructor receives pDB first; the override below only matters when pDB is a
    ''' non-null database other than DataBaseShared.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Passing Nothing or GlobalsShared itself leaves the field Nothing, so GlobalClass
        ' resolves to the shared instance either way.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

        ' Init runs last so it sees whichever global and database were chosen above.
        Init()
    End Sub

    ''' <summary>
    ''' No private global or database is kept here, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        Init()
    End Sub
#End Region

#Region "Collection Load By Functions"

    <IndexInfoItem("PK_tblBondStatus", "", True, True, True, "tblBondStatus", "BondStatusID")>
    <Description("Load a collection based on the PK_tblBondStatus index on the BondStatusID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByBondStatusID(ByVal pBondStatusID As Int32) As Integer
        ' Column list and table name come from the base class, so the SELECT tracks the mapped
        ' fields; the key is bound as a parameter, and the SQL Server NOLOCK hint lets the read
        ' return uncommitted rows.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BondStatusID = @BondStatusID"
        Dim oCmd As Common.DbCommand = _DB.GetCommand(sSQL)

        oCmd.Parameters.Add(_DB.Param("@BondStatusID", pBondStatusID))

        ' Assigning to the function name makes Load's result the return value once the command is
        ' disposed below.
        LoadByBondStatusID = Load(oCmd)

        ' The command is disposed only after Load has consumed it; disposing earlier would leave
        ' Load with an unusable command.
        oCmd.Dispose()
    End Function

    <IndexInfoItem("IX_tblBondStatus_Enum", "", False, False, False, "tblBondStatus", "EnumBondStatus")>
    <Description("Load a collection based on the IX_tblBondStatus_Enum index on the EnumBondStatus column"), System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByEnumBondStatus(ByVal pEnumBondStatus As Int32) As Integer
        ' Same pattern as the primary-key loader, filtering on the enum column instead.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EnumBondStatus = @EnumBondStatus"
        Dim oCmd As Common.DbCommand = _DB.GetCommand(sSQL)

        oCmd.Parameters.Add(_DB.Param("@EnumBondStatus", pEnumBondStatus))

        LoadByEnumBondStatus = Load(oCmd)

        oCmd.Dispose()
    End Function

    <IndexInfoItem("IX_tblBondStatus_Status", "", False, False, False, "tblBondStatus", "BondStatus")>
    <Description("Load a collection based on the IX_tblBondStatus_Status index on the BondStatus column"), System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByBondStatus(ByVal pBondStatus As String) As Integer
        ' The text is bound as a parameter, so quotes or other SQL characters in pBondStatus are
        ' matched literally rather than altering the query.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BondStatus = @BondStatus"
        Dim oCmd As Common.DbCommand = _DB.GetCommand(sSQL)

        oCmd.Parameters.Add(_DB.Param("@BondStatus", pBondStatus))

        LoadByBondStatus = Load(oCmd)

        oCmd.Dispose()
    End Function

#End Region

#Region "Collection Get By Functions"

    <Description("Get an object in this collection based on the PK_tblBondStatus index on the BondStatusID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByBondStatusID(ByVal pBondStatusID As Int32) As cBondStatus
        ' Searches by field name and value through the base class; CType then casts the result,
        ' and a Nothing result passes through as Nothing.
        Return CType(GetItemByFieldValue("BondStatusID", pBondStatusID), cBondStatus)
    End Function

    <Description("Get an object in this collection based on the IX_tblBondStatus_Enum index on the EnumBondStatus column"), System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByEnumBondStatus(ByVal pEnumBondStatus As Int32) As cBondStatus
        ' Same lookup keyed on EnumBondStatus; the Int32 is passed as the value to match.
        Return CType(GetItemByFieldValue("EnumBondStatus", pEnumBondStatus), cBondStatus)
    End Function

    <Description("Get an object in this collection based on the IX_tblBondStatus_Status index on the BondStatus column"), System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByBondStatus(ByVal pBondStatus As String) As cBondStatus
        ' Same lookup keyed on the BondStatus text column.
        Return CType(GetItemByFieldValue("BondStatus", pBondStatus), cBondStatus)
    End Function

#End Region

#Region "Collection Dispose"

    ''' <summary>
    ''' The base dispose runs first, then the private global is dropped so GlobalClass reverts to
    ''' GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

<Serializable>
<FENRIZATableInfo("tblBondStatus", "Holds data for bond statuses.", FENRIZATableInfo.eClassType.Class, FENRIZATableInfo.eCollectionOrItem.Item,
      ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondStatus", CollectionClassName:="cBondStatuses", IsAdminClass:=True,
      HasGlobalPointer:=True, IsSettingsClass:=False),
 System.ComponentModel.Description("Holds data for bond statuses. - Individual Row Class for the tblBondStatus Table"),
 System.ComponentModel.Category("Foreign Parents")>
Public MustInherit Class cBaseBondStatus
    Inherits FENRIZABaseClassItem

#Region "Private Application Properties"

#Region "Private Global Object Field"

    ''' <summary>
    ''' Same rule as the collection: only a non-shared global passed to the constructor is stored
    ''' here.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#End Region

#End Region

#Region "Private Fields"

    ''' <summary>
    ''' Initial values before any load: numeric columns start at 0, text at String.Empty and dates
    ''' at DateTime.MinValue, not at the database defaults declared on the properties.
    ''' </summary>
    Protected _BondStatusID As Int32 = 0
    Protected _EnumBondStatus As Int32 = 0
    Protected _BondStatus As String = String.Empty
    Protected _StatusDescription As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue

#End Region

#Region "Global Class Defined Here"

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            Return If(_GlobalClass, GlobalsShared)
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Same selection rule as the collection constructor: only a non-null global that is not
        ' GlobalsShared is kept.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' Only a non-null database other than DataBaseShared overrides what the base constructor
        ' stored.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

        ' Init is called after both fields are settled, as in the collection.
        Init()
    End Sub

    Public Sub New()
        MyBase.new()
        Init()
    End Sub

#End Region

#Region "Initialization"

    ''' <summary>
    ''' Base initialization runs first; the flag set afterwards declares that this row type has no
    ''' child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        'Set the has child table flag
        _HasChildTable = False
    End Sub

#End Region

#Region "Parent Object Reference"

    <System.ComponentModel.Bindable(False),
    System.ComponentModel.ListBindable(False),
    System.ComponentModel.Browsable(False),
    Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentBondStatuses() As cBondStatuses
        Get
            ' Returns the base ParentCollection typed as cBondStatuses.
            Return ParentCollection
        End Get
    End Property

#End Region

#Region "Object ID Information"

    ''' <summary>
    ''' ID reads and writes _BondStatusID directly, bypassing the BondStatusID setter, so setting ID
    ''' calls no ValueChanged and raises no BondStatusIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _BondStatusID
        End Get
        Set(ByVal value As Integer)
            _BondStatusID = value
        End Set
    End Property

#End Region

#Region "Property Change Events"

    <Description("Event fired when the value in the """ & "BondStatusID" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event BondStatusIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "EnumBondStatus" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event EnumBondStatusChanged As EventHandler

    <Description("Event fired when the value in the """ & "BondStatus" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event BondStatusChanged As EventHandler

    <Description("Event fired when the value in the """ & "StatusDescription" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event StatusDescriptionChanged As EventHandler

    <Description("Event fired when the value in the """ & "CreateByUserID" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "CreateDate" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the """ & "ModifyByUserID" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the """ & "ModifyDate" & """ property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Public Properties"

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblBondStatus.",
              MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BondStatusID"),
     System.ComponentModel.Category("Database Fields"),
     Description("Primary key/identity field for tblBondStatus.")>
    Public Overridable Property BondStatusID() As Int32
        Get
            Return _BondStatusID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value returns here, so nothing is reported. For example,
            ' setting 7 when the field already holds 7 leaves state untouched; setting 8 calls
            ' ValueChanged with old 7 and new 8 before the field becomes 8.
            If _BondStatusID = Value Then Exit Property

            'Fire a changed event
            ValueChanged("BondStatusID", _BondStatusID, Value)

            'Set the value
            _BondStatusID = Value

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                ' ValueChanged is called regardless, but the per-field event is raised only when
                ' _bSuppressDirty is False.
                RaiseEvent BondStatusIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Application Enumeration value.",
              MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EnumBondStatus"),
     System.ComponentModel.Category("Database Fields"),
     Description("Application Enumeration value.")>
    Public Overridable Property EnumBondStatus() As Int32
        Get
            Return _EnumBondStatus
        End Get
        Set(ByVal Value As Int32)
            ' Same compare, report, store, raise sequence as BondStatusID.
            If _EnumBondStatus = Value Then Exit Property

            'Fire a changed event
            ValueChanged("EnumBondStatus", _EnumBondStatus, Value)

            'Set the value
            _EnumBondStatus = Value

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                RaiseEvent EnumBondStatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Application Enumeration text",
              MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BondStatus"),
     System.ComponentModel.Category("Database Fields"),
     Description("Application Enumeration text")>
    Public Overridable Property BondStatus() As String
        Get
            Return _BondStatus
        End Get
        Set(ByVal Value As String)
            ' The incoming value is compared untrimmed with the stored trimmed text. For example,
            ' with "Open" stored, assigning "Open " is not equal, so ValueChanged fires and "Open"
            ' is stored again.
            If _BondStatus = Value Then Exit Property

            'Do a length check
            If Value.Length > 50 Then
                ' The limit is checked before trimming, so 52 characters including three trailing
                ' spaces throw even though the trimmed text would be 49. The exception carries the
                ' value, the limit, the table name and the running method's name, which for a
                ' property setter is set_BondStatus.
                Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName,
                    System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If

            'Fire a changed event
            ValueChanged("BondStatus", _BondStatus, Value)

            'Set the value
            _BondStatus = Value.Trim

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                ' Raised only when dirty tracking is not suppressed, as with the other fields.
                RaiseEvent BondStatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status text displayed to user.",
              MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusDescription"),
     System.ComponentModel.Category("Database Fields"),
     Description("Status text displayed to user.")>
    Public Overridable Property StatusDescription() As String
        Get
            Return _StatusDescription
        End Get
        Set(ByVal Value As String)
            ' Equality is tested against the stored trimmed text, with the same untrimmed
            ' comparison as BondStatus.
            If _StatusDescription = Value Then Exit Property

            'Do a length check
            If Value.Length > 50 Then
                ' Same 50-character check on the untrimmed value, reported with this setter's
                ' method name.
                Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName,
                    System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End If

            'Fire a changed event
            ValueChanged("StatusDescription", _StatusDescription, Value)

            'Set the value
            _StatusDescription = Value.Trim

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                ' Raised only when dirty tracking is not suppressed.
                RaiseEvent StatusDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The declared default only applies on the database side; a new object starts with 0 in
    ''' _CreateByUserID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.",
              MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"),
     System.ComponentModel.Category("Database Fields"),
     Description("Party ID that created this record.")>
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Same compare, report, store, raise sequence as the other integer fields.
            If _CreateByUserID = Value Then Exit Property

            'Fire a changed event
            ValueChanged("CreateByUserID", _CreateByUserID, Value)

            'Set the value
            _CreateByUserID = Value

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getdate() default is a database-side default; in memory the field stays
    ''' DateTime.MinValue until assigned or loaded.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.",
              MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"),
     System.ComponentModel.Category("Database Fields"),
     Description("The date/time this record was created.")>
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares exact ticks, so a value differing by one tick still
            ' counts as a change.
            If _CreateDate = Value Then Exit Property

            'Fire a changed event
            ValueChanged("CreateDate", _CreateDate, Value)

            'Set the value
            _CreateDate = Value

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database default of 0 matches the in-memory initial value of _ModifyByUserID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.",
              MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"),
     System.ComponentModel.Category("Database Fields"),
     Description("Party ID that last modified this record.")>
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Equal values exit early; any other value is reported through ValueChanged and
            ' stored.
            If _ModifyByUserID = Value Then Exit Property

            'Fire a changed event
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

            'Set the value
            _ModifyByUserID = Value

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with CreateDate, the getdate() default applies only on the database side; the field
    ''' starts at DateTime.MinValue.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.",
              MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"),
     System.ComponentModel.Category("Database Fields"),
     Description("The last date/time this record was modified.")>
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same tick-exact comparison as CreateDate.
            If _ModifyDate = Value Then Exit Property

            'Fire a changed event
            ValueChanged("ModifyDate", _ModifyDate, Value)

            'Set the value
            _ModifyDate = Value

            'Indicate the object is dirty
            If Not _bSuppressDirty Then
                ' Raised only when _bSuppressDirty is False.
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Class Dispose"

    ''' <summary>
    ''' Mirrors the collection: base cleanup first, then the private global is released so
    ''' GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
