' Defines the base collection and base row classes that map tblIcpPresentationSentencingButton
' rows, each holding a button's name, caption, sequence and visibility under one IcpPresentation.
' The collection loads rows with a parameterized SELECT and then finds items in memory by primary
' key. Each item exposes one property per column, and every setter reports old and new values to
' ValueChanged before raising a per-field change event. Both classes resolve their database and
' global settings the same way: they keep a private reference only when it differs from the shared
' CourtDataLayer instance, and otherwise fall back to the shared one.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Abstract collection base for the button rows; the table attribute names the concrete single and
''' collection classes and marks it as an audited admin table with a global pointer.
''' </summary>
<Serializable(), FENRIZATableInfo("tblIcpPresentationSentencingButton", "stores visibility,caption, and sequence information for icp sentencing buttons", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cIcpPresentationSentencingButton", CollectionClassName:="cIcpPresentationSentencingButtons", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), Description("Collection of cIcpPresentationSentencingButton objects for tblIcpPresentationSentencingButton Table - stores visibility,caption, and sequence information for icp sentencing buttons")> _
Public MustInherit Class cBaseIcpPresentationSentencingButtons
    Inherits FENRIZABaseClassCollection(Of cIcpPresentationSentencingButton)


    ''' <summary>
    ''' Holds a per-instance global only when the constructor received one other than the shared
    ''' instance; it stays Nothing otherwise.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Back-reference to the owning presentation, filled only when this collection is loaded as a
    ''' child of it.
    ''' </summary>
    Protected _FKP_IcpPresentation As cIcpPresentation = Nothing

    ''' <summary>
    ''' Returns the instance-specific global if one was kept, and otherwise
    ''' CourtDataLayer.GlobalsShared, so callers always get a usable global even after Dispose
    ''' clears the field.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            End If

            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Keeps private copies of the database and global only when they are non-null and differ from
    ''' the shared ones, so a default-built collection and one built with the shared objects behave
    ''' the same. Init runs last so it sees the chosen database.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' When this test fails, _DB_ is left as the base constructor set it, and the collection
        ' works through the base class's default database.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Init()
    End Sub

    ''' <summary>
    ''' Parameterless form for serialization and designers; it relies entirely on the base class's
    ''' default database and the shared global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
    ''' <summary>
    ''' Queries the primary key, so the collection ends up with at most one matching row. The return
    ''' value is whatever Load reports for the command, passed through unchanged.
    ''' </summary>
    <IndexInfoItem("PK_tblIcpPresentationSentencingButton", "", True, True, True, "tblIcpPresentationSentencingButton", "IcpPresentationSentencingButtonID")> _
    <Description("Load a collection based on the PK_tblIcpPresentationSentencingButton index on the IcpPresentationSentencingButtonID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByIcpPresentationSentencingButtonID(ByVal pIcpPresentationSentencingButtonID As Integer) As Integer
        ' The column list and table name come from the class metadata, while the ID goes in as a
        ' bound parameter rather than being concatenated. NOLOCK lets the read proceed without
        ' waiting on writers, at the cost of possibly seeing uncommitted data.
        Dim SQL As String = "SELECT " + Me.GetCSVListofDBFields + " FROM " & GetTableName() & " WITH (NOLOCK) WHERE IcpPresentationSentencingButtonID = @IcpPresentationSentencingButtonID"
        Dim CMD As DbCommand = Me._DB.GetCommand(SQL)
        CMD.Parameters.Add(Me._DB.Param("@IcpPresentationSentencingButtonID", pIcpPresentationSentencingButtonID))
        LoadByIcpPresentationSentencingButtonID = Me.Load(CMD)
        ' The command is disposed only after Load has finished with it.
        CMD.Dispose()
    End Function

    ''' <summary>
    ''' Searches only items already in memory, so it finds nothing unless a Load call brought the
    ''' row in first.
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblIcpPresentationSentencingButton index on the IcpPresentationSentencingButtonID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByIcpPresentationSentencingButtonID(ByVal pIcpPresentationSentencingButtonID As Integer) As cIcpPresentationSentencingButton
        Return Me.GetItemByFieldValue("IcpPresentationSentencingButtonID", pIcpPresentationSentencingButtonID)
    End Function

    ''' <summary>
    ''' A plain field-backed property. The ForeignKeyTable attribute marks it as the parent link and
    ''' requests cascading saves, but the getter itself does no loading and returns Nothing when the
    ''' collection was not loaded as a child.
    ''' </summary>
    <Description("Returns a Single cIcpPresentation Item from tblIcpPresentation (Stores information about how to display icp) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblIcpPresentationSentencingButton", "IcpPresentationID", "tblIcpPresentationSentencingButton", "IcpPresentationID", ParentLink:=True, CascadeSave:=True)> _
    <Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentIcpPresentation() As cIcpPresentation
        Get
            Return _FKP_IcpPresentation
        End Get
        Set(ByVal value As cIcpPresentation)
            _FKP_IcpPresentation = value
        End Set
    End Property


    ''' <summary>
    ''' The base class is disposed first, and then the parent and global references are dropped so
    ''' the disposed collection does not keep the presentation graph alive.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_IcpPresentation = Nothing
        _GlobalClass = Nothing
    End Sub

End Class

''' <summary>
''' Abstract base for a single button row, carrying the same table metadata as the collection but
''' flagged as an item.
''' </summary>
<Serializable(), FENRIZATableInfo("tblIcpPresentationSentencingButton", "stores visibility,caption, and sequence information for icp sentencing buttons", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cIcpPresentationSentencingButton", CollectionClassName:="cIcpPresentationSentencingButtons", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("stores visibility,caption, and sequence information for icp sentencing buttons - Individual Row Class for the tblIcpPresentationSentencingButton Table")> _
Public MustInherit Class cBaseIcpPresentationSentencingButton
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Field defaults give a new, unloaded row an ID of 0, empty strings and Date.MinValue dates.
    ''' Visible starts False, while the column declares a default of 1.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _IcpPresentationSentencingButtonID As Integer = 0
    Protected _IcpPresentationID As Integer = 0
    Protected _Name As String = String.Empty
    Protected _Caption As String = String.Empty
    Protected _Sequence As Integer = 0
    Protected _Visible As Boolean = False
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

    ''' <summary>
    ''' Same fallback as the collection: the private global if one was kept, otherwise the shared
    ''' global.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            End If

            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Mirrors the collection constructor: only non-shared, non-null database and global objects
    ''' are stored, and Init runs afterwards.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Marks this row type as having no child table, after the base initialisation has run.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Exposes the base ParentCollection as the typed button collection; its value depends on how
    ''' the item was added to a collection.
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentIcpPresentationSentencingButtons() As cIcpPresentationSentencingButtons
        Get
            Return MyBase.ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' The generic ID reads and writes the primary-key field directly, bypassing ValueChanged and
    ''' the IcpPresentationSentencingButtonIDChanged event. Assigning through ID therefore does not
    ''' flow through the change reporting that the named property uses.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _IcpPresentationSentencingButtonID
        End Get
        Set(ByVal Value As Integer)
            _IcpPresentationSentencingButtonID = Value
        End Set
    End Property

    ''' <summary>
    ''' Each event below is raised only by its matching setter, and only when the new value differs
    ''' and _bSuppressDirty is False. ValueChanged still runs while suppression is on, so
    ''' suppression silences listeners but does not skip the change report.
    ''' </summary>
    <Description("Event fired when the value in the ""IcpPresentationSentencingButtonID"" property changes."), Category("Field Change Events")> Public Event IcpPresentationSentencingButtonIDChanged As EventHandler
    <Description("Event fired when the value in the ""IcpPresentationID"" property changes."), Category("Field Change Events")> Public Event IcpPresentationIDChanged As EventHandler
    <Description("Event fired when the value in the ""Name"" property changes."), Category("Field Change Events")> Public Event NameChanged As EventHandler
    <Description("Event fired when the value in the ""Caption"" property changes."), Category("Field Change Events")> Public Event CaptionChanged As EventHandler
    <Description("Event fired when the value in the ""Sequence"" property changes."), Category("Field Change Events")> Public Event SequenceChanged As EventHandler
    <Description("Event fired when the value in the ""Visible"" property changes."), Category("Field Change Events")> Public Event VisibleChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Primary-key column. Its setter follows the shared pattern: compare, report the old and new
    ''' values, store, then notify.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IcpPresentationSentencingButtonID"), Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property IcpPresentationSentencingButtonID() As Integer
        Get
            Return _IcpPresentationSentencingButtonID
        End Get
        Set(ByVal value As Integer)
            If _IcpPresentationSentencingButtonID <> value Then
                ValueChanged("IcpPresentationSentencingButtonID", _IcpPresentationSentencingButtonID, value)
                _IcpPresentationSentencingButtonID = value
                If Not _bSuppressDirty Then
                    RaiseEvent IcpPresentationSentencingButtonIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Foreign key to the owning presentation, set like any other column; nothing here checks it
    ''' against ParentIcpPresentation.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblIcpPresentation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IcpPresentationID"), Category("Database Fields"), Description("ID from tblIcpPresentation to which this record is related.")> _
    Public Overridable Property IcpPresentationID() As Integer
        Get
            Return _IcpPresentationID
        End Get
        Set(ByVal value As Integer)
            If _IcpPresentationID <> value Then
                ValueChanged("IcpPresentationID", _IcpPresentationID, value)
                _IcpPresentationID = value
                If Not _bSuppressDirty Then
                    RaiseEvent IcpPresentationIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Varchar(50) column, enforced in the setter before any state changes.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="name of the button", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Name"), Category("Database Fields"), Description("name of the button")> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing as equal to an empty string, so assigning
            ' Nothing while Name is empty changes nothing. The comparison uses the untrimmed
            ' value, so assigning "Fee " over "Fee" counts as a change: ValueChanged receives "Fee
            ' ", and "Fee" is stored.
            If _Name <> value Then
                ' The length is checked before trimming. A 50-character name padded with two
                ' spaces (52 characters) throws even though the trimmed text would fit, and the
                ' stored value is left untouched.
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("Name", _Name, value)
                ' Surrounding whitespace is dropped on store, so the stored value can differ from
                ' the value passed to ValueChanged.
                _Name = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent NameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Per the column description, a blank caption means the default caption is shown.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The caption the user would like to see (blank = default)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Caption"), Category("Database Fields"), Description("The caption the user would like to see (blank = default)")> _
    Public Overridable Property Caption() As String
        Get
            Return _Caption
        End Get
        Set(ByVal value As String)
            ' Same rules as Name: Nothing equals empty, the 50-character limit is checked on the
            ' untrimmed text before anything changes, and only the trimmed text is stored.
            If _Caption <> value Then
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("Caption", _Caption, value)
                _Caption = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CaptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The column description defines a 1-based position, with 0 meaning the default placement. The
    ''' setter accepts any integer, including negatives, without range checks.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="the sequence the button should be placed (1 based, 0 or blank = default)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence"), Category("Database Fields"), Description("the sequence the button should be placed (1 based, 0 or blank = default)")> _
    Public Overridable Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            If _Sequence <> value Then
                ValueChanged("Sequence", _Sequence, value)
                _Sequence = value
                If Not _bSuppressDirty Then
                    RaiseEvent SequenceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Bit column controlling whether the button is shown.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the button should be visible", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Visible"), Category("Database Fields"), Description("Flag to indicate whether or not the button should be visible")> _
    Public Overridable Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            If _Visible <> value Then
                ValueChanged("Visible", _Visible, value)
                _Visible = value
                If Not _bSuppressDirty Then
                    RaiseEvent VisibleChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Audit column. It is an ordinary settable property here, with no automatic filling in this
    ''' class.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date.MinValue in the field means the date was never set or loaded. The column's getdate()
    ''' default applies only on the database side.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Audit column for the last editor, set like any other field.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Last-modified timestamp. Nothing in this class updates it automatically when other
    ''' properties change.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The base class is disposed first, then the private global is cleared; GlobalClass still
    ''' answers with the shared global afterwards.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
