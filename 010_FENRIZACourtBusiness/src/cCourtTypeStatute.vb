' Maps rows of the tblCourtTypeStatute link table through two abstract base classes: a collection
' that fills itself from the database by court type, statute or primary key and then searches its
' loaded items in memory, and an item that holds one row's column values. Both classes keep an
' optional per-instance cGlobal and database, stored only when they differ from the CourtDataLayer
' shared instances, and run Init last in each constructor. Each Load method builds a SELECT, binds
' the key as a parameter, passes the command to the inherited Load and then disposes it. Each item
' setter reports the old and new value through ValueChanged before storing, then raises that
' field's change event unless _bSuppressDirty is set.
Imports FENRIZA.ADO
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Runtime.Serialization.Formatters.Binary
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<Serializable(), FENRIZATableInfo("tblCourtTypeStatute", "Links statutes to court types.", FENRIZATableInfo.eClassType.None, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeStatute", CollectionClassName:="cCourtTypeStatutes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cCourtTypeStatute objects for tblCourtTypeStatute Table - Links statutes to court types.")> _
Public MustInherit Class cBaseCourtTypeStatutes
    Inherits FENRIZABaseClassCollection(Of cCourtTypeStatute)


#Region "Global, Foreign Tables and Foreign Parent Variables"

    ''' <summary>
    ''' Non-Nothing only when a cGlobal other than the shared one was supplied; Nothing means
    ''' GlobalClass falls back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing


    Public Overloads ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Constructing with Nothing or with GlobalsShared itself leaves _GlobalClass as
            ' Nothing, so both cases resolve to the shared instance here; only a distinct cGlobal
            ' overrides it.
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Parent references are Nothing until assigned through ParentCourtType or ParentStatute, and
    ''' Dispose clears them.
    ''' </summary>
    Protected _FKP_CourtType As cCourtType = Nothing
    Protected _FKP_Statute As cStatute = Nothing
#Region "Constructors and Initializers"
    ''' <summary>
    ''' The base constructor runs first. Then pGlobal and pDB are kept only when non-Nothing and not
    ''' the shared instances, so passing the shared database leaves _DB_ as the base set it. Init
    ''' runs after both are stored.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not (pGlobal Is Nothing) Then
            If Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        End If
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub


    ''' <summary>
    ''' Neither field is set here, so GlobalClass returns the shared instance.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#End Region

#Region "Iteration Based Methods"

#Region "Load By Index Methods"
    <IndexInfoItem("IX_tblCourtTypeStatute_CourtTypeID", "", False, False, False, "tblCourtTypeStatute", "CourtTypeID"), Description("Load a collection based on the IX_tblCourtTypeStatute_CourtTypeID index on the CourtTypeID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Overloads Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer


        Dim myQuery As String
        ' The column list and table name come from inherited methods; only the key travels as
        ' @CourtTypeID, so its value never becomes part of the SQL text. WITH (NOLOCK) is the SQL
        ' Server hint that reads without taking shared locks.
        myQuery = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
        Dim comm As Data.Common.DbCommand = _DB.GetCommand(myQuery)
        comm.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        ' The return value is whatever Load reports for this command. The command is disposed only
        ' after Load returns.
        LoadByCourtTypeID = Me.Load(comm)
        comm.Dispose()
    End Function
    <IndexInfoItem("IX_tblCourtTypeStatute_StatuteID", "", False, False, False, "tblCourtTypeStatute", "StatuteID"), Description("Load a collection based on the IX_tblCourtTypeStatute_StatuteID index on the StatuteID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Overloads Function LoadByStatuteID(ByVal pStatuteID As Integer) As Integer


        Dim myQuery As String
        ' A statute linked to several court types matches several rows here, one per link.
        myQuery = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE StatuteID = @StatuteID"
        Dim comm As Data.Common.DbCommand = _DB.GetCommand(myQuery)
        comm.Parameters.Add(_DB.Param("@StatuteID", pStatuteID))
        LoadByStatuteID = Me.Load(comm)
        comm.Dispose()
    End Function
    <IndexInfoItem("PK_tblCourtTypeStatute", "", True, True, True, "tblCourtTypeStatute", "CourtTypeStatuteID"), Description("Load a collection based on the PK_tblCourtTypeStatute index on the CourtTypeStatuteID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Overloads Function LoadByCourtTypeStatuteID(ByVal pCourtTypeStatuteID As Integer) As Integer


        Dim myQuery As String
        ' Keyed on the primary key, so at most one row in the table can match.
        myQuery = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CourtTypeStatuteID = @CourtTypeStatuteID"
        Dim comm As Data.Common.DbCommand = _DB.GetCommand(myQuery)
        comm.Parameters.Add(_DB.Param("@CourtTypeStatuteID", pCourtTypeStatuteID))
        LoadByCourtTypeStatuteID = Me.Load(comm)
        comm.Dispose()
    End Function
#End Region 'Load By Index Methods

#Region "Iteration Based Get Methods"
    <Description("Get an object in this collection based on the IX_tblCourtTypeStatute_CourtTypeID index on the CourtTypeID column"), Category("IndexBasedGetBy")> _
    Public Overridable Overloads Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cCourtTypeStatute
        ' Scans only items already in the collection, with no database access, and returns the
        ' first match in collection order or Nothing. With loaded CourtTypeIDs 3, 3, 5, a call
        ' with 3 returns the first of the two, and a call with 4 returns Nothing.
        For Each oObj As cCourtTypeStatute In Me
            If oObj.CourtTypeID = pCourtTypeID Then Return oObj
        Next
        Return Nothing
    End Function
    <Description("Get an object in this collection based on the IX_tblCourtTypeStatute_StatuteID index on the StatuteID column"), Category("IndexBasedGetBy")> _
    Public Overridable Overloads Function GetByStatuteID(ByVal pStatuteID As Integer) As cCourtTypeStatute
        ' Returns the first loaded link for the statute even when several court types share it, so
        ' callers needing all of them must iterate instead.
        For Each oObj As cCourtTypeStatute In Me
            If oObj.StatuteID = pStatuteID Then Return oObj
        Next
        Return Nothing
    End Function
    <Description("Get an object in this collection based on the PK_tblCourtTypeStatute index on the CourtTypeStatuteID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Overloads Function GetByCourtTypeStatuteID(ByVal pCourtTypeStatuteID As Integer) As cCourtTypeStatute
        ' New items keep the default ID 0 until one is assigned, so a lookup for 0 returns the
        ' first such item.
        For Each oObj As cCourtTypeStatute In Me
            If oObj.CourtTypeStatuteID = pCourtTypeStatuteID Then Return oObj
        Next
        Return Nothing
    End Function
#End Region 'Iteration Based Get Methods

#End Region

    ''' <summary>
    ''' The base disposal runs first; the parent and global references are then dropped so this
    ''' collection no longer holds them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CourtType = Nothing
        _FKP_Statute = Nothing
        _GlobalClass = Nothing
    End Sub

#Region "Foreign Parent Methods"
    <Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCourtTypeStatute", "CourtTypeID", "tblCourtTypeStatute", "CourtTypeID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
        Public Overridable Property ParentCourtType() As cCourtType
        Get
            ' A plain accessor: nothing checks that the assigned court type matches the
            ' CourtTypeID of the loaded items.
            Return _FKP_CourtType
        End Get
        Set(ByVal value As cCourtType)
            _FKP_CourtType = value
        End Set
    End Property
    <Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCourtTypeStatute", "StatuteID", "tblCourtTypeStatute", "StatuteID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
        Public Overridable Property ParentStatute() As cStatute
        Get
            Return _FKP_Statute
        End Get
        Set(ByVal value As cStatute)
            ' Like ParentCourtType, stored as given with no check against the items' StatuteID
            ' values.
            _FKP_Statute = value
        End Set
    End Property
#End Region 'Foreign Parents Method
End Class


''' <summary>
''' Holds one link row. Integer fields start at 0 and dates at Date.MinValue, and they keep those
''' values until a setter or ID assigns them.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCourtTypeStatute", "Links statutes to court types.", FENRIZATableInfo.eClassType.None, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeStatute", CollectionClassName:="cCourtTypeStatutes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Links statutes to court types. - Individual Row Class for the tblCourtTypeStatute Table")> _
Public MustInherit Class cBaseCourtTypeStatute
    Inherits FENRIZABaseClassItem


#Region "Global, Foreign Tables and Foreign Parent Variables"

    Protected _GlobalClass As cGlobal = Nothing


    Public Overloads ReadOnly Property GlobalClass() As cGlobal
        Get
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property


#End Region

#Region "Local Field Variables for Database Fields"
    '^^ Database Fields

    Protected _CourtTypeStatuteID As Integer = 0 '< Primary Key of tblCourtTypeStatute

    ''' <summary>
    ''' Changing this through the setter does not touch the collection's ParentCourtType.
    ''' </summary>
    Protected _CourtTypeID As Integer = 0 '< FK to tblCourtType.CourtTypeID

    Protected _StatuteID As Integer = 0 '< FK to tblStatute.StatuteID

    Protected _CreateByUserID As Integer = 0 '< Party ID that created this record

    ''' <summary>
    ''' Remains Date.MinValue until assigned.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue '< The date/time this record was created.

    Protected _ModifyByUserID As Integer = 0 '< Party ID that last modified this record.

    Protected _ModifyDate As Date = Date.MinValue '< The last date/time this record was modified.


#End Region 'Local Field Variables for Database Fields

#Region "Constructors and Initializer"
    ''' <summary>
    ''' Same storage rules as the collection constructor: keep only non-shared overrides, then Init.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not (pGlobal Is Nothing) Then
            If Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        End If
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub


    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' _HasChildTable is set after MyBase.Init, so this False holds whatever the base Init assigns.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub
#End Region

#Region "Parent Links"

    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCourtTypeStatutes() As cCourtTypeStatutes
        Get
            ' Returns the inherited ParentCollection as cCourtTypeStatutes, read on each call.
            Return Me.ParentCollection
        End Get
    End Property

#End Region

#Region "Database Mapping Info"

    ''' <summary>
    ''' ID and CourtTypeStatuteID share _CourtTypeStatuteID, but this setter writes the field
    ''' directly. It skips the equality check, ValueChanged and CourtTypeStatuteIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CourtTypeStatuteID
        End Get
        Set(ByVal Value As Integer)
            _CourtTypeStatuteID = Value
        End Set
    End Property


#Region "Event(s) for Database Fields"
    '^^ Database Events

    <Description("Event fired when the value in the ""CourtTypeStatuteID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeStatuteIDChanged As EventHandler

    ''' <summary>
    ''' Like every field event here, raised only from its setter, only when the value actually
    ''' changes and _bSuppressDirty is False.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As EventHandler

    <Description("Event fired when the value in the ""StatuteID"" property changes."), Category("Field Change Events")> _
    Public Event StatuteIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region


#Region "Accessors"
    '^^ Column Accessors

    <DBColumn(False, Data.DbType.Int32, PrimaryKey:=True, Description:="Primary Key of tblCourtTypeStatute", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeStatuteID"), Category("Database Fields"), Description("Primary Key of tblCourtTypeStatute")> _
        Public Overridable Overloads Property CourtTypeStatuteID() As Integer
        Get
            Return _CourtTypeStatuteID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value does nothing. ValueChanged gets the old value before the
            ' field is overwritten, and the event fires after the store so handlers read the new
            ' value. Example: field 7, set 9 calls ValueChanged("CourtTypeStatuteID", 7, 9), the
            ' field becomes 9 and the event fires; setting 9 again changes nothing.
            If Not _CourtTypeStatuteID = Value Then
                ValueChanged("CourtTypeStatuteID", _CourtTypeStatuteID, Value)
                _CourtTypeStatuteID = Value
                ' _bSuppressDirty gates only the event; ValueChanged and the store still happen
                ' while it is set.
                If Not _bSuppressDirty Then
                    RaiseEvent CourtTypeStatuteIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="FK to tblCourtType.CourtTypeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), Category("Database Fields"), Description("FK to tblCourtType.CourtTypeID")> _
        Public Overridable Overloads Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Same compare, report, store, raise order as CourtTypeStatuteID; the collection's
            ' GetByCourtTypeID sees the new value on its next scan.
            If Not _CourtTypeID = Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="FK to tblStatute.StatuteID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteID"), Category("Database Fields"), Description("FK to tblStatute.StatuteID")> _
        Public Overridable Overloads Property StatuteID() As Integer
        Get
            Return _StatuteID
        End Get
        Set(ByVal Value As Integer)
            ' The new StatuteID is seen by GetByStatuteID on its next scan, and ParentStatute is
            ' left as it was.
            If Not _StatuteID = Value Then
                ValueChanged("StatuteID", _StatuteID, Value)
                _StatuteID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record")> _
        Public Overridable Overloads Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Uses the same order: unchanged values are ignored and old values reach ValueChanged
            ' first.
            If Not _CreateByUserID = Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
        Public Overridable Overloads Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares the full date and time, so a value differing only in time of
            ' day still counts as a change.
            If Not _CreateDate = Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
        Public Overridable Overloads Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern; an unset value stays 0 until assigned.
            If Not _ModifyByUserID = Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
        Public Overridable Overloads Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Like CreateDate, a change in time of day alone is reported.
            If Not _ModifyDate = Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Standard Dispose Method"
    ''' <summary>
    ''' The base disposal runs before the global reference is cleared; this item holds no parent
    ''' references to release.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub


#End Region
End Class
