' Holds one row of tblCheckDetailImage as a bindable object whose properties are kept in the
' protected fields below. Every column setter follows the same path: it exits if the value is
' unchanged, passes the column name with the old and new values to ValueChanged, stores the value,
' and then raises the matching Changed event unless _bSuppressDirty is set. The constructor keeps
' its database and cGlobal arguments only when they differ from the shared CourtDataLayer
' instances. GlobalClass and Dispose rely on this, because a Nothing field later means the shared
' globals are used.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports System.ComponentModel


''' <summary>
''' The FENRIZATableInfo attribute links this class to tblCheckDetailImage and names
''' cCheckDetailImage and cCheckDetailImages as its single-row and collection classes.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCheckDetailImage", "(tblCheckDetailImage table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckDetailImage", CollectionClassName:="cCheckDetailImages", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblCheckDetailImage table has no MS_Description Extended Property) - Individual Row Class for the tblCheckDetailImage Table")> _
Public MustInherit Class cBaseCheckDetailImage
    Inherits FENRIZABaseClassItem

#Region " Declarations "

    ''' <summary>
    ''' Nothing here means the shared globals apply; callers should read GlobalClass, which resolves
    ''' that fallback, instead of this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' These defaults (0, String.Empty, Date.MinValue) are the values of a row that has not been
    ''' filled, and setters compare against them, so assigning a default to a fresh object raises no
    ''' event.
    ''' </summary>
    Protected _CheckDetailImageID As Integer = 0
    Protected _CheckDetailID As Integer = 0
    Protected _SourceTableName As String = String.Empty
    Protected _SourceTableID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _CreateByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cBaseCheckDetailImage" /> class.
    ''' </summary>
    ''' <param name="pDB">The p database.</param>
    ''' <param name="pGlobal">The p global.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB first; the checks below only decide whether this
        ' instance keeps its own references.
        MyBase.New(pDB)
        ' A global equal to CourtDataLayer.GlobalsShared is not stored, so _GlobalClass stays
        ' Nothing and GlobalClass returns the shared instance anyway.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is set only for a non-null database that is not CourtDataLayer.DataBaseShared;
        ' otherwise it keeps whatever the base constructor left there.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs after the references are assigned, so base initialisation sees this instance's
        ' database and globals.
        Init()
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cBaseCheckDetailImage"/> class.
    ''' </summary>
    Public Sub New()
        ' With no arguments neither reference is kept, so GlobalClass returns
        ' CourtDataLayer.GlobalsShared.
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so the base class's value is overwritten; rows of this table
        ' declare no child table.
        _HasChildTable = False
    End Sub

#End Region

#Region " Foreign Parents "

    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCheckDetailImages() As cCheckDetailImages
        Get
            ' Returns Nothing when the row has no parent collection, and CType throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(ParentCollection, cCheckDetailImages)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Reads and writes the same field as CheckDetailImageID, but the setter stores directly, so
    ''' ValueChanged is not called and CheckDetailImageIDChanged is not raised.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CheckDetailImageID
        End Get
        Set(ByVal Value As Integer)
            _CheckDetailImageID = Value
        End Set
    End Property

#Region "Editable Properties"

#Region " Change-Tracking Events "


    ''' <summary>
    ''' Each of these events is raised only after its property actually changed value and only while
    ''' _bSuppressDirty is False.
    ''' </summary>
    <Description("Event fired when the value in the ""CheckDetailImageID"" property changes."), _
   Category("Field Change Events")> _
    Public Event CheckDetailImageIDChanged As EventHandler

    <Description("Event fired when the value in the ""CheckDetailID"" property changes."), _
   Category("Field Change Events")> _
    Public Event CheckDetailIDChanged As EventHandler

    <Description("Event fired when the value in the ""SourceTableName"" property changes."), _
   Category("Field Change Events")> _
    Public Event SourceTableNameChanged As EventHandler

    <Description("Event fired when the value in the ""SourceTableID"" property changes."), _
   Category("Field Change Events")> _
    Public Event SourceTableIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
   Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
   Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
   Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
   Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

#End Region

    <DBColumn(False, DbType.Int32, PrimaryKey:=False, _
   Description:="ID for CheckDetailImage item.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckDetailImageID"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("ID for CheckDetailImage item.")> _
    Public Overridable Property CheckDetailImageID() As Integer
        Get
            Return _CheckDetailImageID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value ends here, so neither ValueChanged nor the event fires.
            If _CheckDetailImageID = Value Then Exit Property
            ' Called before the field is overwritten so that it still receives the old value
            ' alongside the new one.
            ValueChanged("CheckDetailImageID", _CheckDetailImageID, Value)
            _CheckDetailImageID = Value
            ' Raised after the store, so handlers reading CheckDetailImageID see the new value.
            If Not _bSuppressDirty Then RaiseEvent CheckDetailImageIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
   Description:="Foreign Key to tblCheckDetail", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckDetailID"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Foreign Key to tblCheckDetail")> _
    Public Overridable Property CheckDetailID() As Integer
        Get
            Return _CheckDetailID
        End Get
        Set(ByVal Value As Integer)
            If _CheckDetailID = Value Then Exit Property
            ValueChanged("CheckDetailID", _CheckDetailID, Value)
            _CheckDetailID = Value
            If Not _bSuppressDirty Then RaiseEvent CheckDetailIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
   Description:="The name of the source table.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The name of the source table.")> _
    Public Overridable Property SourceTableName() As String
        Get
            Return _SourceTableName
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the raw value, before trimming. VB string equality treats
            ' Nothing as equal to String.Empty, so assigning Nothing while the field is empty
            ' exits here.
            If _SourceTableName = Value Then Exit Property
            ' ValueChanged gets the untrimmed value. For example, with "abc" stored, assigning "
            ' abc " passes the check above and reports " abc " as new. The field then stays "abc",
            ' yet the event below still fires.
            ValueChanged("SourceTableName", _SourceTableName, Value)
            ' Nothing becomes String.Empty before trimming, so the field never holds Nothing.
            _SourceTableName = If(Value, String.Empty).Trim
            If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
   Description:="The ID for the source table.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The ID for the source table.")> _
    Public Overridable Property SourceTableID() As Integer
        Get
            Return _SourceTableID
        End Get
        Set(ByVal Value As Integer)
            If _SourceTableID = Value Then Exit Property
            ValueChanged("SourceTableID", _SourceTableID, Value)
            _SourceTableID = Value
            If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
   Description:="The date the entry was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The date the entry was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date.MinValue marks an unset date, so the first real assignment always passes this
            ' check.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
   Description:="The user id that created the entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The user id that created the entry.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
   Description:="The date of last modification on the entry.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The date of last modification on the entry.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
   Description:="The last user id to modify the entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
   CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The last user id to modify the entry.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The base class is disposed first; then the global reference is dropped, after which
    ''' GlobalClass returns CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        Me._GlobalClass = Nothing

    End Sub

    ''' <summary>
    ''' Gets the global class.
    ''' </summary>
    ''' <returns>cGlobal.</returns>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the instance kept by the constructor when there is one.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            End If
            ' Used when no distinct cGlobal was passed in or after Dispose has cleared the field.
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

End Class
