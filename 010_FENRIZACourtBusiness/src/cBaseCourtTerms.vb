Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection base for tblCourtTerm rows. It loads cCourtTerm items by primary key and finds
''' them among the loaded items. The attributes name the table, the item and collection classes,
''' and mark it as an admin class with a global pointer.
''' </summary>
<System.Serializable(), _
 Description("Collection of cCourtTerm objects for tblCourtTerm Table - Stores court term dates."), _
 FENRIZATableInfo("tblCourtTerm", "Stores court term dates.", FENRIZATableInfo.eClassType.NORMAL, FENRIZATableInfo.eCollectionOrItem.COLLECTION, _
 ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cCourtTerm", _
 CollectionClassName:="cCourtTerms", _
 HasGlobalPointer:=True, _
 IsAdminClass:=True, _
 IsSettingsClass:=False)> _
Public MustInherit Class cBaseCourtTerms
    Inherits FENRIZABaseClassCollection(Of cCourtTerm)

    ''' <summary>
    ''' Set only when the constructor receives a global instance other than the shared one, so
    ''' Nothing here means the shared globals are in use.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#Region "New/Init/Dispose"


    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to CourtDataLayer.GlobalsShared whenever no separate instance was
            ' stored, including after Dispose has cleared the field.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property


    ''' <summary>
    ''' Create new instance of cCourtTerms object class.
    ''' </summary>
    ''' <param name="pDB">Instance of FENRIZADataBase class.</param>
    ''' <param name="pGlobal">Instance of global class.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' *** Call base class constructor. ***
        MyBase.New(pDB)

        ' *** Save reference to global class (if applicable). ***
        If pGlobal IsNot Nothing Then
            ' Passing Nothing or the shared instance both leave _GlobalClass empty, and
            ' GlobalClass then returns the shared globals.
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If

        ' *** Save reference to PTGDB parameter. ***
        If pDB IsNot CourtDataLayer.DataBaseShared And pDB IsNot Nothing Then
            ' Only a non-shared, non-Nothing database is stored. Passing Nothing or the shared
            ' database leaves _DB_ untouched. The And here evaluates both comparisons, so the
            ' order of the two tests does not matter.
            _DB_ = pDB
        End If

        ' *** Initialize class variables. ***
        Me.Init()

    End Sub

    ''' <summary>
    ''' Create new instance of cCourtTerms object class.
    ''' </summary>
    Public Sub New()

        '*** Call base class constructor. ***
        MyBase.New()
        ' Init runs after the base constructor in both constructors, so base setup is in place
        ' before class variables are initialised.
        Init()

    End Sub


#End Region

#Region "Collection Index Based Loadby/getby Functions"

    ''' <summary>
    ''' Load a collection based on the PK_tblCourtTerm index on the CourtTermID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCourtTermID">Column CourtTermID is part of the PRIMARY KEY</param>
    ''' <remarks>Returns number of rows found and loaded in the collection from the database.</remarks>
    <IndexInfoItem("PK_tblCourtTerm", "", True, True, True, "tblCourtTerm", "CourtTermID"), _
     Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the PK_tblCourtTerm index on the CourtTermID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByCourtTermID(ByVal pCourtTermID As Integer) As Integer

        ' The key travels as the @CourtTermID parameter, not as text in the SQL. WITH (NOLOCK)
        ' lets the read see rows that other transactions have not yet committed.
        Dim sSql As String

        ' *** Build SQL. ***
        sSql = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & _
            " WHERE CourtTermID = @CourtTermID"

        ' *** Get DB command. ***
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
        Dim iNumRowsLoaded As Integer
        Try
            ' *** Add parameters. ***
            cmd.Parameters.Add(_DB.Param("@CourtTermID", pCourtTermID))
            ' *** Load collection with matching row(s). ***
            iNumRowsLoaded = Load(cmd)
        Finally
            ' *** Clean up and reset objects. ***
            cmd.Dispose()
            cmd = Nothing
        End Try

        ' CourtTermID is the primary key, so the count is 0 when no row matches and at most 1
        ' otherwise.
        Return iNumRowsLoaded

    End Function

#End Region

#Region "Get Item Property Get By Functions"

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCourtTerm index on the CourtTermID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCourtTermID">Column CourtTermID is part of the PRIMARY KEY</param>
    <Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the PK_tblCourtTerm index on the CourtTermID column (PRIMARY KEY)")> _
    Public Overridable Function GetByCourtTermID(ByVal pCourtTermID As Integer) As cCourtTerm
        ' Looks the item up by the CourtTermID column name. That name must match the DBColumn
        ' ColumnName on the item property.
        Return GetItemByFieldValue("CourtTermID", pCourtTermID)
    End Function

#End Region

#Region "Dispose"

    ''' <summary>
    ''' The base class is disposed first, then the local reference is dropped so GlobalClass
    ''' reverts to the shared globals.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

''' <summary>
''' Single-row base for tblCourtTerm. Each database column has a backing field and a property. A
''' setter that changes a value calls ValueChanged with the old and new values and then raises
''' that column's own Changed event.
''' </summary>
<System.Serializable(), _
 Description("Stores court term dates. - Individual Row Class for the tblCourtTerm Table"), _
 FENRIZATableInfo("tblCourtTerm", "Stores court term dates.", FENRIZATableInfo.eClassType.NORMAL, FENRIZATableInfo.eCollectionOrItem.SINGLE, _
 ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cCourtTerm", _
 CollectionClassName:="cCourtTerms", _
 IsAdminClass:=True, _
 HasGlobalPointer:=True, _
 IsSettingsClass:=False), Category("Foreign Parents")> _
Public MustInherit Class cBaseCourtTerm
    Inherits FENRIZABaseClassItem

#Region "User-Defined Database Field and Child Object Collection Property Variables"

    ' *** Member variable for database columns. ***
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The defaults below are what an item reports before any row is loaded into it or any
    ''' property is set.
    ''' </summary>
    Protected _CourtTermID As Integer = 0
    Protected _TermDescription As String = String.Empty
    ''' <summary>
    ''' For a Date, Nothing means DateTime.MinValue (1/1/0001 00:00), not a null. An unset date
    ''' therefore reads as MinValue, and assigning MinValue to a fresh item counts as no change,
    ''' so no events fire.
    ''' </summary>
    Protected _StartDate As Date = Nothing
    Protected _EndDate As Date = Nothing
    ''' <summary>
    ''' Zero is also what the column defaults ((0)) give for the user IDs.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region

#Region "New Init and Dispose"
    ''' <summary>
    ''' Same fallback as the collection: an item with no separate globals, or one already
    ''' disposed, uses CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        '***  Call base class constructor. ***
        MyBase.New(pDB)

        ' *** Save reference to global class (if applicable). ***
        If pGlobal IsNot Nothing Then
            ' Only a global instance different from the shared one is kept.
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If

        '*** Save reference to PTGDB parameter. ***
        If pDB IsNot CourtDataLayer.DataBaseShared And pDB IsNot Nothing Then
            ' A Nothing or shared database parameter is not stored in _DB_.
            _DB_ = pDB
        End If

        '*** Initialize class variables. ***
        Init()

    End Sub

    Public Sub New()

        '*** Call base class constructor. ***
        MyBase.New()

        Init()

    End Sub

    Public Overrides Sub Init()

        '*** Initialize class variables. ***
        MyBase.Init()

        ' No child tables are defined for tblCourtTerm; the child table region below is empty.
        _HasChildTable = False

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base class is disposed before the globals reference is cleared.
        _GlobalClass = Nothing
    End Sub

#End Region

#Region "Parent Class Properties"

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <remarks>Will be NOTHING if not set or if Item was loaded directly!</remarks>
    <Browsable(False), _
     Bindable(False), _
     ListBindable(False), _
     System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCourtTerms() As cCourtTerms
        Get
            ' Gives back whatever ParentCollection holds. It stays Nothing for an item created
            ' or loaded on its own.
            Return ParentCollection
        End Get
    End Property
#End Region

#Region "Database Field Properties"

    ''' <summary>
    ''' Gets or sets the primary key / identity value of this object.
    ''' </summary>
    ''' <value>The primary key / identity value of this object.</value>
    ''' <remarks>An integer is returned which represents the primary key 
    ''' / identity value of this object.  For inherited classes, the type
    ''' returned may need to be changed to reflect the actual Primary Key
    ''' type (int,varchar...).</remarks>
    Public Overrides Property ID() As Integer
        Get
            Return _CourtTermID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key directly, with no ValueChanged call and no CourtTermIDChanged
            ' event, unlike the CourtTermID setter.
            _CourtTermID = Value
        End Set
    End Property

    ''' <summary>
    ''' Event fired when the value in the "CourtTermID" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""CourtTermID"" property changes.")> _
    Public Event CourtTermIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "TermDescription" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""TermDescription"" property changes.")> _
    Public Event TermDescriptionChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "StartDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""StartDate"" property changes.")> _
    Public Event StartDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "EndDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""EndDate"" property changes.")> _
    Public Event EndDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Primary Key ID for tblCourtTerm
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblCourtTerm", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTermID"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("Primary Key ID for tblCourtTerm")> _
    Public Overridable Property CourtTermID() As Integer
        Get
            Return _CourtTermID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value returns at once, so repeated assignments never raise
            ' either notification.
            If _CourtTermID = Value Then Return

            ' Called before the field is updated, so during this call the field still holds
            ' the old value while Value holds the new one.
            MyBase.ValueChanged("CourtTermID", _CourtTermID, Value) ' *** FIRE Value Changed Event. ***

            _CourtTermID = Value

            ' _bSuppressDirty skips only the field-specific event; the ValueChanged call above
            ' has already run either way.
            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent CourtTermIDChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ''' <summary>
    ''' Description of court term (i.e. Spring Term 2008).
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of court term (i.e. Spring Term 2008).", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TermDescription"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("Description of court term (i.e. Spring Term 2008).")> _
    Public Overridable Property TermDescription() As String
        Get
            Return _TermDescription
        End Get
        Set(ByVal Value As String)
            ' The comparison and the length check use the trimmed Value, matching the stored
            ' value. For example, assigning "Spring " when "Spring" is stored is no change.
            If Value IsNot Nothing Then Value = Value.Trim()
            If _TermDescription = Value Then Return
            ' 255 matches the varchar(255) column: a 255-character value is accepted, 256
            ' throws. Because the throw comes before ValueChanged, a rejected value leaves the
            ' item unchanged.
            If Value.Length() > 255 Then
                Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If

            MyBase.ValueChanged("TermDescription", _TermDescription, Value) ' *** FIRE Value Changed Event. ***

            ' ValueChanged above was given the trimmed Value, the same one the field keeps.
            _TermDescription = Value.Trim()

            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent TermDescriptionChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ''' <summary>
    ''' First day of the term.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="First day of the term.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDate"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("First day of the term.")> _
    Public Overridable Property StartDate() As DateTime
        Get
            Return _StartDate
        End Get
        Set(ByVal Value As DateTime)
            ' Nothing here compares StartDate with EndDate, so either can be set first and the
            ' setter does not enforce their order.
            If _StartDate = Value Then Return

            MyBase.ValueChanged("StartDate", _StartDate, Value) ' *** FIRE Value Changed Event. ***

            _StartDate = Value

            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent StartDateChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ''' <summary>
    ''' Last day of the term.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Last day of the term.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDate"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("Last day of the term.")> _
    Public Overridable Property EndDate() As DateTime
        Get
            Return _EndDate
        End Get
        Set(ByVal Value As DateTime)
            ' An EndDate earlier than StartDate is accepted here as well.
            If _EndDate = Value Then Return

            MyBase.ValueChanged("EndDate", _EndDate, Value) ' *** FIRE Value Changed Event. ***

            _EndDate = Value

            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent EndDateChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Return

            MyBase.ValueChanged("CreateByUserID", _CreateByUserID, Value) ' *** FIRE Value Changed Event. ***

            _CreateByUserID = Value

            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' The getdate() default in the attribute belongs to the database column. This
            ' property keeps DateTime.MinValue until it is assigned or loaded.
            If _CreateDate = Value Then Return

            MyBase.ValueChanged("CreateDate", _CreateDate, Value) ' *** FIRE Value Changed Event. ***

            _CreateDate = Value

            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent CreateDateChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Return

            MyBase.ValueChanged("ModifyByUserID", _ModifyByUserID, Value) ' *** FIRE Value Changed Event. ***

            _ModifyByUserID = Value

            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)

        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     Category("Database Fields"), _
     System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Like CreateDate, this stays at DateTime.MinValue until it is assigned or loaded.
            If _ModifyDate = Value Then Return

            MyBase.ValueChanged("ModifyDate", _ModifyDate, Value) ' *** FIRE Value Changed Event. ***

            _ModifyDate = Value

            If _bSuppressDirty Then Exit Property
            ' *** FIRE Field-Specific Value Changed Event. ***
            RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)

        End Set
    End Property

#End Region

#Region "User-Defined Child Tables"

#End Region

#Region "User-Defined Foreign Key Parent Objects"

#End Region

End Class
