#Region " Imports "
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Reflection

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Imports FENRIZAConstants = CourtConstants

Imports CourtFunctions

#End Region

''' <summary>  Individual Row Class for the tblHoliday Table </summary>
<System.Serializable()> _
<FENRIZATableInfo("tblHoliday", "Contains a List of days considered to be Holidays, used for scheduling", _
    FENRIZATableInfo.eClassType.GlobalClass, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cHoliday", CollectionClassName:="cHolidays", _
    IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<CategoryAttribute("Foreign Parents"), _
DescriptionAttribute("Contains a List of days considered to be Holidays, used for scheduling - Individual Row Class for the tblHoliday Table")> _
Public MustInherit Class cBaseHoliday
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Class Variables "
    ''' <summary>
    ''' Nothing means "use the shared global"; see GlobalClass.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Protected _HolidayID As Integer = 0
    Protected _Holiday As String = String.Empty
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, which is the value until a date is set. The
    ''' column allows NULL, but this field cannot hold one.
    ''' </summary>
    Protected _HolidayDate As DateTime = Nothing
    ''' <summary>
    ''' The audit fields start at 0 and DateTime.MinValue. Integer and DateTime fields cannot hold
    ''' Nothing, so these stand for an unset column.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = Nothing

#End Region

#Region " Constructors "

    ''' <summary>  Normal Constructor used in Derived classes </summary>
    ''' <param name="pGlobal">Global Object to reference</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing the shared global counts the same as passing none. The field stays Nothing, so
        ' GlobalClass reads CourtDataLayer.GlobalsShared at each access instead of holding a
        ' reference to it.
        If pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared Then
            'Do Nothing
        Else
            _GlobalClass = pGlobal
        End If
        ' _DB_ is set only for a database other than the shared one. With Nothing or the shared
        ' database it keeps whatever MyBase.New left there.
        If pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing Then
            'Do Nothing
        Else
            _DB_ = pDB
        End If
        ' Init runs last, after the global and database fields are assigned.
        Init()
    End Sub

    ''' <summary>  Normal Constructor used in Derived classes </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'Do not add _GlobalClass as it depends on init setting to nothing after MyBase.New call
        Init()
    End Sub

    ''' <summary>  This init only needed if called at some later point in the classes life, it also is executed at the end of the New </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so this value replaces anything the base Init assigns. A holiday
        ' row has no child table.
        _HasChildTable = False
    End Sub

#End Region

#Region " Properties "

    ''' <summary>  Global Object used by this class, the shared Global Object if none was given </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is checked on every read, so a replaced GlobalsShared is picked up by
            ' instances built without their own global.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Bindable(False), ListBindable(False), _
    Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentHolidays() As cHolidays
        Get
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' The "ID" property is the classes Primary Key property and can be changed through inheritance, as needed, to provide a consistent way to access a class row's primary key regardless of the primary key name and type, if it's based on one or more columns.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>The "ID" property is the classes Primary Key property and can be changed through inheritance, as needed, to provide a consistent way to access a class row's primary key regardless of the primary key name and type, if it's based on one or more columns.</remarks>
    Public Overrides Property ID() As Integer
        Get
            ' ID reads and writes _HolidayID directly. Setting ID skips the HolidayID setter, so
            ' no ValueChanged call and no HolidayIDChanged event.
            Return _HolidayID
        End Get
        Set(ByVal value As Integer)
            _HolidayID = value
        End Set
    End Property

#Region "tblHoliday Properties"

    '        Property: HolidayID
    '     Data Type: SqlDbType.Int
    'Allow DB Null: False
    '  Primary Key: True
    '  Max Length / Precision: 4
    '   Column Has Default: False
    '      Description: Primary Key ID for tblHoliday

    ''' <summary>  Event fired when the value in the "HolidayID" property changes. </summary>
    <Description("Event fired when the value in the ""HolidayID"" property changes."), _
    Category("Field Change Events")> _
    Public Event HolidayIDChanged As EventHandler

    ''' <summary>  Primary Key ID for tblHoliday </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblHoliday", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="HolidayID")> _
    <Category("Database Fields"), _
    DescriptionAttribute("Primary Key ID for tblHoliday")> _
    Public Overridable Property HolidayID() As Integer
        Get
            Return _HolidayID
        End Get
        Set(ByVal pValue As Integer)
            ' An equal value returns here, so reassigning the current value records no change and
            ' raises no event.
            If _HolidayID = pValue Then Exit Property
            ' Called before the assignment because it needs the old value alongside the new one.
            ValueChanged("HolidayID", _HolidayID, pValue)
            _HolidayID = pValue
            ' _bSuppressDirty only stops the event. ValueChanged above has already been called
            ' either way.
            If Not _bSuppressDirty Then RaiseEvent HolidayIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    '        Property: Holiday
    '     Data Type: SqlDbType.VarChar
    'Allow DB Null: True
    '  Primary Key: False
    '  Max Length / Precision: 255
    '   Column Has Default: False
    '      Description: Name of the Holiday

    ''' <summary>  Event fired when the value in the "Holiday" property changes. </summary>
    <Description("Event fired when the value in the ""Holiday"" property changes."), _
    Category("Field Change Events")> _
    Public Event HolidayChanged As EventHandler

    ''' <summary>  Name of the Holiday </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of the Holiday", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Holiday")> _
    <Category("Database Fields"), _
    DescriptionAttribute("Name of the Holiday")> _
    Public Overridable Property Holiday() As String
        Get
            Return _Holiday
        End Get
        Set(ByVal pValue As String)
            ' Nothing is taken as an empty name, so it exits here while the name is empty and
            ' clears the name once one is set.
            If pValue Is Nothing Then pValue = String.Empty
            If _Holiday = pValue Then Exit Property
            ' The limit is checked before trimming. "Labor Day" with 247 trailing spaces is 256
            ' characters and throws, though the trimmed 9-character value would fit.
            If pValue.Length > 255 Then Throw New MaxLengthExceededException(pValue, 255, GetTableName, MethodBase.GetCurrentMethod().Name)
            ' The change check and ValueChanged see the untrimmed value, while the trimmed one is
            ' stored. Setting "Labor Day " over "Labor Day" records a change and raises
            ' HolidayChanged, yet stores the same "Labor Day".
            ValueChanged("Holiday", _Holiday, pValue)
            _Holiday = pValue.Trim
            If Not _bSuppressDirty Then RaiseEvent HolidayChanged(Me, EventArgs.Empty)
        End Set
    End Property

    '        Property: HolidayDate
    '     Data Type: SqlDbType.DateTime
    'Allow DB Null: True
    '  Primary Key: False
    '  Max Length / Precision: 8
    '   Column Has Default: False
    '      Description: Date of the Holiday

    ''' <summary>  Event fired when the value in the "HolidayDate" property changes. </summary>
    <Description("Event fired when the value in the ""HolidayDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event HolidayDateChanged As EventHandler

    ''' <summary>  Date of the Holiday </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the Holiday", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="HolidayDate")> _
    <Category("Database Fields"), _
    DescriptionAttribute("Date of the Holiday")> _
    Public Overridable Property HolidayDate() As DateTime
        Get
            Return _HolidayDate
        End Get
        Set(ByVal pValue As DateTime)
            ' DateTime equality includes the time of day. The same date with a different time
            ' counts as a change.
            If _HolidayDate = pValue Then Exit Property
            ValueChanged("HolidayDate", _HolidayDate, pValue)
            _HolidayDate = pValue
            If Not _bSuppressDirty Then RaiseEvent HolidayDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    '        Property: CreateByUserID
    '     Data Type: SqlDbType.Int
    'Allow DB Null: True
    '  Primary Key: False
    '  Max Length / Precision: 4
    '   Column Has Default: False
    '      Description: Party ID that created this record

    ''' <summary>  Event fired when the value in the "CreateByUserID" property changes. </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>  Party ID that created this record </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), _
    DescriptionAttribute("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal pValue As Integer)
            If _CreateByUserID = pValue Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, pValue)
            _CreateByUserID = pValue
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    '        Property: CreateDate
    '     Data Type: SqlDbType.DateTime
    'Allow DB Null: True
    '  Primary Key: False
    '  Max Length / Precision: 8
    '   Column Has Default: False
    '      Description: The date/time this record was created.

    ''' <summary>  Event fired when the value in the "CreateDate" property changes. </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>  The date/time this record was created. </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields"), _
    DescriptionAttribute("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal pValue As DateTime)
            If _CreateDate = pValue Then Exit Property
            ValueChanged("CreateDate", _CreateDate, pValue)
            _CreateDate = pValue
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    '        Property: ModifyByUserID
    '     Data Type: SqlDbType.Int
    'Allow DB Null: True
    '  Primary Key: False
    '  Max Length / Precision: 4
    '   Column Has Default: False
    '      Description: Party ID that last modified this record.

    ''' <summary>  Event fired when the value in the "ModifyByUserID" property changes. </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>  Party ID that last modified this record. </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), _
    DescriptionAttribute("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal pValue As Integer)
            If _ModifyByUserID = pValue Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, pValue)
            _ModifyByUserID = pValue
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    '        Property: ModifyDate
    '     Data Type: SqlDbType.DateTime
    'Allow DB Null: True
    '  Primary Key: False
    '  Max Length / Precision: 8
    '   Column Has Default: False
    '      Description: The last date/time this record was modified.

    ''' <summary>  Event fired when the value in the "ModifyDate" property changes. </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>  The last date/time this record was modified. </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields"), _
    DescriptionAttribute("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal pValue As DateTime)
            If _ModifyDate = pValue Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, pValue)
            _ModifyDate = pValue
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#End Region

#Region " Methods "

    ''' <summary> Clears all Class level data </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base dispose. From then on GlobalClass returns the shared global.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
