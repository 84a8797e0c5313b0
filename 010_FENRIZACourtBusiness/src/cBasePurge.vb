' Defines the abstract base row object for one tblPurge record. Each column lives in a protected
' backing field and is exposed through an overridable property. On a real change, each setter
' reports the old and new value to ValueChanged, stores the value, and raises a matching change
' event unless _bSuppressDirty is set. Two child collections, Cases and Evidences, are read from
' their tables by PurgeID on first access and kept for reuse. A per-instance cGlobal and database
' handle are kept only when they differ from the shared ones in CourtDataLayer, and both
' constructors finish by calling Init.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The attribute ties this class to tblPurge, names cPurges as its collection class, and leaves
''' audit and modify tracking enabled. HasGlobalPointer is True, which matches the GlobalClass
''' property below.
''' </summary>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblPurge", "Stores info regarding purging of data/items.", _
    FENRIZATableInfo.eClassType.ForeignParent, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cPurge", CollectionClassName:="cPurges", _
    IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("Stores info regarding purging of data/items. - Individual Row Class for the tblPurge Table")> _
Public MustInherit Class cBasePurge
    Inherits FENRIZABaseClassItem

#Region "Public Parent Link"
    ''' <summary>
    ''' Hidden from binding and property grids so the parent link does not show up as a data column.
    ''' </summary>
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPurges() As cPurges
        Get
            ' CType returns Nothing when the item belongs to no collection, and throws
            ' InvalidCastException when ParentCollection is some other collection type.
            Return CType(ParentCollection, cPurges)
        End Get
    End Property
#End Region
#Region "Class Property Declarations"

    ''' <summary>
    ''' Resolves the globals for this row: the instance-specific cGlobal if the constructor kept
    ''' one, otherwise CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Reached for rows made with the parameterless constructor, for rows given the
                ' shared or a Nothing cGlobal, and after Dispose.
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing whenever the shared globals apply. The child collections below receive this
    ''' field directly rather than the GlobalClass property, so they get Nothing in that case.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Constructors"

    ''' <summary>Default Constructor. </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Base construction runs first with the given database, before any field of this class is
        ' touched.
        MyBase.New(pDB)
        ' Only a distinct cGlobal is stored. For example, passing CourtDataLayer.GlobalsShared or
        ' Nothing leaves the field empty, and GlobalClass still resolves to the shared instance.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        ' Likewise _DB_ is assigned only for a database other than CourtDataLayer.DataBaseShared.
        ' A Nothing or shared pDB leaves whatever the base constructor set.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init is called last, after the private globals and database have been stored.
        Init()
    End Sub

    ''' <summary>
    ''' Sets no private globals or database of its own, so GlobalClass returns the shared globals
    ''' for rows built this way.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

    ''' <summary>
    ''' Runs the base initialization first, then flags that tblPurge rows own child tables, namely
    ''' the tblCase and tblEvidence rows reached through Cases and Evidences.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub


#Region "Primary Key and Foreign Keys"

    ''' <summary>
    ''' Reads and writes _PurgeID directly. Assigning through ID therefore skips ValueChanged, the
    ''' PurgeIDChanged event and the clearing of the cached Cases and Evidences that the PurgeID
    ''' setter performs.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PurgeID
        End Get
        Set(ByVal value As Integer)
            _PurgeID = value
        End Set
    End Property
#End Region

#Region "Public Property Declarations"

#Region "Database Column Property Events"


    ''' <summary>
    ''' Each Changed event below is raised by its setter only when the value actually differs, only
    ''' after the new value is stored, and only while _bSuppressDirty is False. Handlers receive
    ''' EventArgs.Empty and must read the property to get the new value.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""PurgeID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event PurgeIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""PurgeDate"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event PurgeDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""PurgeByPartyID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event PurgeByPartyIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Comment"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CommentChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ItemsMovedToTempLocation"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event ItemsMovedToTempLocationChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""PurgeDispositionNumber"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event PurgeDispositionNumberChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CubicFeet"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CubicFeetChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SizeAtDisk"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event SizeAtDiskChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""RecalculateSizeAtDisk"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event RecalculateSizeAtDiskChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""QueryID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event QueryIDChanged As EventHandler
#End Region

#Region "Database Column Properties"
    ''' <summary>
    ''' Backing fields start at type defaults for an unsaved row: 0 for IDs, Date.MinValue for
    ''' dates, String.Empty for text and False for flags. A PurgeID of 0 is what makes Cases and
    ''' Evidences skip their query.
    ''' </summary>
    Protected _PurgeID As Integer = 0
    Protected _PurgeDate As Date = Date.MinValue
    Protected _PurgeByPartyID As Integer = 0
    Protected _Comment As String = String.Empty
    Protected _ItemsMovedToTempLocation As Boolean = False
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _CourtTypeID As Integer = 0
    Protected _PurgeDispositionNumber As String = String.Empty
    ''' <summary>
    ''' Held as text, not a number; the setter caps it at 100 characters.
    ''' </summary>
    Protected _CubicFeet As String = String.Empty
    ''' <summary>
    ''' Int64 to match the bigint column.
    ''' </summary>
    Protected _SizeAtDisk As Int64 = 0
    Protected _RecalculateSizeAtDisk As Boolean = False
    Protected _QueryID As Integer = 0

#End Region

#Region "Table Field Properties"

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
    Description:="Primary key/identity field for tblPurge.", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PurgeID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Primary key/identity field for tblPurge.")> _
    Public Overridable Property PurgeID() As Integer
        Get
            Return _PurgeID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the same ID is a no-op, so the cached child collections survive it.
            If _PurgeID <> Value Then
                ' Set the Foreign Keys to Nothing so that it joins will work correctly
                _FKT_Cases = Nothing
                ' Without this, the cached collections would keep returning rows loaded for the
                ' old PurgeID.
                _FKT_Evidences = Nothing
                ' ValueChanged is called while the field still holds the old value, so it receives
                ' both old and new; every setter in this class follows this order.
                ValueChanged("PurgeID", _PurgeID, Value)
                _PurgeID = Value
                ' The event fires after the store, so a handler reading PurgeID already sees the
                ' new value.
                If Not _bSuppressDirty Then RaiseEvent PurgeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
    Description:="Date that all storage items associated with this purge record were in fact purged.", MaxLength:=8, _
    DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PurgeDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date that all storage items associated with this purge record were in fact purged.")> _
    Public Overridable Property PurgeDate() As Date
        Get
            Return _PurgeDate
        End Get
        Set(ByVal Value As Date)
            ' Dates compare exactly, down to the tick, so any difference in time of day counts as
            ' a change.
            If _PurgeDate <> Value Then
                ValueChanged("PurgeDate", _PurgeDate, Value)
                _PurgeDate = Value
                If Not _bSuppressDirty Then RaiseEvent PurgeDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="PartyID from tblParty of the person that performed the purge.", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PurgeByPartyID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("PartyID from tblParty of the person that performed the purge.")> _
    Public Overridable Property PurgeByPartyID() As Integer
        Get
            Return _PurgeByPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Stores only the party number; nothing here checks that it exists in another table.
            If _PurgeByPartyID <> Value Then
                ValueChanged("PurgeByPartyID", _PurgeByPartyID, Value)
                _PurgeByPartyID = Value
                If Not _bSuppressDirty Then RaiseEvent PurgeByPartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="Comment", MaxLength:=-1, _
    DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Comment")> _
    Public Overridable Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal Value As String)
            ' The raw Value is compared with the stored trimmed text. With "abc" stored, assigning
            ' "abc " counts as a change: ValueChanged and CommentChanged run, yet the stored text
            ' stays "abc". Value must not be Nothing unless the stored text is empty, because Trim
            ' is called on it.
            If _Comment <> Value Then
                ValueChanged("Comment", _Comment, Value)
                ' ValueChanged above received the untrimmed Value, while the field keeps the
                ' trimmed form.
                _Comment = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CommentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
    Description:="Flag to indicate whether or not the purge's items have been moved to the storageitemtype temp location", MaxLength:=1, _
    DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ItemsMovedToTempLocation"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Flag to indicate whether or not the purge's items have been moved to the storageitemtype temp location")> _
    Public Overridable Property ItemsMovedToTempLocation() As Boolean
        Get
            Return _ItemsMovedToTempLocation
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean setters follow the same pattern, so a value is recorded only on a real
            ' switch between True and False.
            If _ItemsMovedToTempLocation <> Value Then
                ValueChanged("ItemsMovedToTempLocation", _ItemsMovedToTempLocation, Value)
                _ItemsMovedToTempLocation = Value
                If Not _bSuppressDirty Then RaiseEvent ItemsMovedToTempLocationChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="Party ID that created this record.", MaxLength:=4, _
    DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
    Description:="The date/time this record was created.", MaxLength:=8, _
    DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' The database default of getdate() applies on the server side; in this object the
            ' field stays Date.MinValue until assigned.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="Party ID that last modified this record.", MaxLength:=4, _
    DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
    Description:="The last date/time this record was modified.", MaxLength:=8, _
    DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="Identifier of a court type from which cases will be selected when creating a new Purge record", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Identifier of a court type from which cases will be selected when creating a new Purge record")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Changing the court type here only records the new number; no selection of cases
            ' happens in this class.
            If _CourtTypeID <> Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="Disposition number of a purge record based on the tblPurge.CourtTypeID and tblStorageItemType.PurgeDispositionFormat fields", MaxLength:=50, _
    DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PurgeDispositionNumber"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Disposition number of a purge record based on the tblPurge.CourtTypeID and tblStorageItemType.PurgeDispositionFormat fields")> _
    Public Overridable Property PurgeDispositionNumber() As String
        Get
            Return _PurgeDispositionNumber
        End Get
        Set(ByVal Value As String)
            If _PurgeDispositionNumber <> Value Then
                ' The limit is checked on the untrimmed Value before anything is recorded. A
                ' 52-character value throws even if trimming would bring it under 50, and the
                ' field and change tracking stay untouched. GetCurrentMethod().Name inside a
                ' property setter yields set_PurgeDispositionNumber.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, _
                       GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("PurgeDispositionNumber", _PurgeDispositionNumber, Value)
                ' Trimming happens only after the length check, so the stored text can be shorter
                ' than what ValueChanged was given.
                _PurgeDispositionNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent PurgeDispositionNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
    Description:="Cubic Feet", MaxLength:=100, _
    DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CubicFeet"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Cubic Feet")> _
    Public Overridable Property CubicFeet() As String
        Get
            Return _CubicFeet
        End Get
        Set(ByVal Value As String)
            If _CubicFeet <> Value Then
                ' Same order as PurgeDispositionNumber with a limit of 100: the check runs before
                ' ValueChanged, on the untrimmed text, and a Nothing Value that differs from the
                ' stored text fails at Length.
                If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, _
                       GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("CubicFeet", _CubicFeet, Value)
                _CubicFeet = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CubicFeetChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int64, PrimaryKey:=False, _
    Description:="File size in kilobytes of all documents per case docket for all cases of a purge record", MaxLength:=8, _
    DefaultValue:="", NativeType:="bigint", OBTS:=False, ColumnName:="SizeAtDisk"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("File size in kilobytes of all documents per case docket for all cases of a purge record")> _
    Public Overridable Property SizeAtDisk() As Int64
        Get
            Return _SizeAtDisk
        End Get
        Set(ByVal Value As Int64)
            ' Stored as given, with no unit conversion; the column description gives the unit as
            ' kilobytes.
            If _SizeAtDisk <> Value Then
                ValueChanged("SizeAtDisk", _SizeAtDisk, Value)
                _SizeAtDisk = Value
                If Not _bSuppressDirty Then RaiseEvent SizeAtDiskChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
    Description:="Flag to determine whether to re-run through logic that calculates size of images at disk whenever user loses focus of a Purge record row in the grid of Purge records", MaxLength:=1, _
    DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RecalculateSizeAtDisk"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Flag to determine whether to re-run through logic that calculates size of images at disk whenever user loses focus of a Purge record row in the grid of Purge records")> _
    Public Overridable Property RecalculateSizeAtDisk() As Boolean
        Get
            Return _RecalculateSizeAtDisk
        End Get
        Set(ByVal Value As Boolean)
            ' Only the flag is stored and reported; no size calculation is started from this
            ' class.
            If _RecalculateSizeAtDisk <> Value Then
                ValueChanged("RecalculateSizeAtDisk", _RecalculateSizeAtDisk, Value)
                _RecalculateSizeAtDisk = Value
                If Not _bSuppressDirty Then RaiseEvent RecalculateSizeAtDiskChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
    Description:="ID from tblQuery to which this record is related.  The queryid of the QueryType = 'PurgeCandidate' used to find this Purge's cases.", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QueryID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("ID from tblQuery to which this record is related.  The queryid of the QueryType = 'PurgeCandidate' used to find this Purge's cases.")> _
    Public Overridable Property QueryID() As Integer
        Get
            Return _QueryID
        End Get
        Set(ByVal Value As Integer)
            ' Holds only the query number; no query is loaded or run from it here.
            If _QueryID <> Value Then
                ValueChanged("QueryID", _QueryID, Value)
                _QueryID = Value
                If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#End Region

#Region "Class FK Object Properties"
#Region "Private FK Class cases Property "

    ''' <summary>
    ''' Cache behind Cases. Nothing means the collection has not been loaded yet, or was cleared by
    ''' the PurgeID setter or by Dispose.
    ''' </summary>
    Protected _FKT_Cases As cCases = Nothing

    ''' <summary>Returns the collection of Case children of this purge</summary>
    <ForeignKeyTable("tblCase", "PurgeID", "tblPurge", "PurgeID", CascadeSave:=True), _
    System.ComponentModel.Description("Returns a Collection of rows from dbo.tblPurge (Stores info regarding purging of data/items.) based on values of PurgeID "), _
    System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property Cases() As cCases
        Get
            ' Loaded once; later reads return the same collection object until the cache is
            ' cleared.
            If _FKT_Cases Is Nothing Then
                ' The child is built with this row's private database and globals fields, which
                ' may be Nothing when shared ones apply.
                _FKT_Cases = New cCases(_DB_, _GlobalClass)
                ' A row whose ID is 0 or negative gets an empty cCases without a query. That empty
                ' collection is still cached and reused until the cache is cleared.
                If Me.ID > 0 Then
                    ' The column list and table name come from the child collection itself. WITH
                    ' (NOLOCK) is the SQL Server hint that reads without shared locks, so rows
                    ' from uncommitted transactions may be returned.
                    Dim sSQL As String = "SELECT " & _FKT_Cases.GetCSVListofDBFields & " FROM " & _FKT_Cases.GetTableName & " WITH (NOLOCK) " & _
                        "WHERE PurgeID = @PurgeID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
                    ' The key is bound as a parameter rather than concatenated into the SQL text.
                    cmd.Parameters.Add(_DB.Param("@PurgeID", Me.PurgeID))
                    Try
                        _FKT_Cases.Load(cmd)
                    Catch
                        ' A failed load discards the partly filled collection so the next access
                        ' retries the query instead of returning partial rows. Throw then rethrows
                        ' the original exception.
                        _FKT_Cases = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or fails.
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are set on both loaded and empty collections, so children added
                ' later can reach this purge; InitChildClass runs only after both links exist.
                _FKT_Cases.ParentItem = Me
                _FKT_Cases.ParentPurge = Me
                InitChildClass(_FKT_Cases)
            End If
            Return _FKT_Cases
        End Get
    End Property

#End Region

#Region "Private FK Class Evidences Property "

    Protected _FKT_Evidences As cEvidences = Nothing

    ''' <summary>Returns the collection of Evidence children of this purge</summary>
    <ForeignKeyTable("tblEvidence", "PurgeID", "tblPurge", "PurgeID", CascadeSave:=True), _
    System.ComponentModel.Description("Returns a Collection of rows from dbo.tblPurge (Stores info regarding purging of data/items.) based on values of PurgeID "), _
    System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property Evidences() As cEvidences
        Get
            ' Loaded on first access and cached in _FKT_Evidences. The cache is cleared when
            ' PurgeID changes through its setter and when the object is disposed.
            If _FKT_Evidences Is Nothing Then
                ' Follows the same sequence as Cases, with cEvidences and tblEvidence.
                _FKT_Evidences = New cEvidences(_DB_, _GlobalClass)
                ' With an ID of 0, an empty cEvidences is cached without any query.
                If Me.ID > 0 Then
                    Dim sSQL As String = "SELECT " & _FKT_Evidences.GetCSVListofDBFields & " FROM " & _FKT_Evidences.GetTableName & " WITH (NOLOCK) " & _
                        "WHERE PurgeID = @PurgeID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
                    cmd.Parameters.Add(_DB.Param("@PurgeID", Me.PurgeID))
                    Try
                        _FKT_Evidences.Load(cmd)
                    Catch
                        ' Clearing the cache on failure means the next read of Evidences tries the
                        ' load again.
                        _FKT_Evidences = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Both parent references point at this row before InitChildClass is called.
                _FKT_Evidences.ParentItem = Me
                _FKT_Evidences.ParentPurge = Me
                InitChildClass(_FKT_Evidences)
            End If
            Return _FKT_Evidences
        End Get
    End Property

#End Region
#End Region

    ''' <summary>
    ''' Base disposal runs first. Afterwards only the references to the cached children and the
    ''' private cGlobal are dropped; the child collections themselves are not disposed here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._FKT_Cases = Nothing
        Me._FKT_Evidences = Nothing
        ' With the field cleared, GlobalClass falls back to CourtDataLayer.GlobalsShared if read
        ' after disposal.
        Me._GlobalClass = Nothing
    End Sub

End Class
