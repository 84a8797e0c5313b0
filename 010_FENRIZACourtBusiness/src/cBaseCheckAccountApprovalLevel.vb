' Base row object for one tblCheckAccountApprovalLevel record, which links a check account to an
' approval level with a maximum amount, a rank, a right name and court and finance approval flags.
' Each column property setter acts only when the new value differs: it passes the old and new
' values to the base class's ValueChanged, stores the value and raises that column's Changed event
' unless _bSuppressDirty is set. The CheckApprovals property loads the tblCheckApproval rows for
' this record on first read and caches them. Changing the primary key clears that cache. The
' database and global objects passed to the constructor are kept only when they differ from the
' shared CourtDataLayer instances; otherwise those shared instances are used.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports ElvaRo
Imports ElvaRo.Reflection
Imports FENRIZA.SharedRemoting.Attributes

#Region "Class Comments"
''' <summary>
''' Used to associate the different print approval levels and their corresponding max amounts that checks of a specific check account must go through before getting printed. - Individual Row Class for the tblCheckAccountApprovalLevel Table
''' </summary>
''' 
''' <remarks>
''' Note Declared as Abstract Class, Must Inheritance
''' 
''' Central Class Type Name cCheckAccountApprovalLevel(cBaseCheckAccountApprovalLevel)
''' Collection Class Type Name  cCheckAccountApprovalLevels (cBaseCheckAccountApprovalLevels)
''' 
''' This Class is Used as the Individual Type of Item stored in
''' the cCheckAccountApprovalLevels class(Which inherits from cBaseCheckAccountApprovalLevels)
''' The following table(s) have this table as a foreign parent
''' 	tblCheckApproval has Foreign Key tblCheckApproval.CheckAccountApprovalLevelID --> tblCheckAccountApprovalLevel.CheckAccountApprovalLevelID which is held in the CheckApprovals attribute (cCheckAccountApprovalLevel.CheckApprovals)
''' </remarks>
#End Region
''' <summary>
''' MustInherit, so code never creates this class directly. CheckApprovals casts Me to
''' cCheckAccountApprovalLevel, so every object that reads that property must really be that derived
''' class. The attribute block records the table name, the single and collection class names and the
''' audit and modify settings as metadata for the framework.
''' </summary>
<System.Serializable(), _
FENRIZATableInfo("tblCheckAccountApprovalLevel", _
    "Used to associate the different print approval levels and their corresponding max amounts that checks of " & _
    "a specific check account must go through before getting printed.", _
   FENRIZATableInfo.eClassType.CollectionOrItem, _
   FENRIZATableInfo.eCollectionOrItem.Item, _
   ExcludeAudit:=False, _
   ExcludeModify:=False, _
   SingleClassName:="cCheckAccountApprovalLevel", _
   CollectionClassName:="cCheckAccountApprovalLevels", _
   IsAdminClass:=False, _
   HasGlobalPointer:=True, _
   IsSettingsClass:=False), _
ComponentModel.Category("Foreign Parents"), _
ComponentModel.Description("Used to associate the different print approval levels and their corresponding max amounts that checks of a specific check account must go through before getting printed. - Individual Row Class for the tblCheckAccountApprovalLevel Table")> _
Public MustInherit Class cBaseCheckAccountApprovalLevel
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Private Fields/Properties "
    ''' <summary>
    ''' Stays Nothing unless the constructor received a global object other than
    ''' CourtDataLayer.GlobalsShared. Code that needs the effective global object should read
    ''' GlobalClass rather than this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' When no per-instance global object was kept, this falls back to the shared one. The
            ' property therefore gives a global object even for items built with the parameterless
            ' constructor.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region " New Method "
    ''' <summary>
    ''' Main Constructor requiring Database Object and Global Object to Live
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB as passed, including Nothing. The checks below decide
        ' whether the same object is also stored in _DB_.
        MyBase.New(pDB)

        ' The shared global object is deliberately not stored. Leaving _GlobalClass as Nothing
        ' makes GlobalClass fall back to CourtDataLayer.GlobalsShared, and child collections built
        ' in CheckApprovals receive Nothing rather than the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is set only for a non-null database object other than
        ' CourtDataLayer.DataBaseShared, in the same way as the global object above. When the
        ' shared database is passed, _DB_ is left as the base constructor set it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            MyBase._DB_ = pDB
        End If
        ' Init runs last, after both fields are assigned, so an override of Init can see the
        ' database and global objects chosen here.
        Init()
    End Sub
    ''' <summary>
    ''' Secondary Default Constructor
    ''' </summary>
    Public Sub New()
        ' Used when no database or global object is given. GlobalClass then always returns
        ' CourtDataLayer.GlobalsShared, because _GlobalClass is never set.
        MyBase.New()
        Init()
    End Sub
    ''' <summary>
    ''' Base initialisation runs first. The child-table flag is then set to True, because this row
    ''' owns the CheckApprovals child collection.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        Me._HasChildTable = True
    End Sub

#End Region

#Region "Navigation Code"

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value>cCheckAccountApprovalLevels Collection</value>
    ''' <returns>cCheckAccountApprovalLevels</returns>
    <ComponentModel.Browsable(False), ComponentModel.ListBindable(False), ComponentModel.Bindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCheckAccountApprovalLevels() As cCheckAccountApprovalLevels
        Get
            ' The cast throws if ParentCollection holds some other collection type, and it gives
            ' Nothing when the item is not in a collection.
            Return CType(Me.ParentCollection, cCheckAccountApprovalLevels)
        End Get
    End Property


#End Region

#Region " Public Properties - Text and Value properties "
    ''' <summary>
    ''' The generic ID reads and writes _CheckAccountApprovalLevelID directly. Setting it skips
    ''' ValueChanged and the CheckAccountApprovalLevelIDChanged event, and it does not clear the
    ''' cached CheckApprovals. Only the CheckAccountApprovalLevelID property does those things.
    ''' </summary>
    Public Overrides Property ID() As System.Int32
        Get
            Return _CheckAccountApprovalLevelID
        End Get
        Set(value As System.Int32)
            _CheckAccountApprovalLevelID = value
        End Set
    End Property

#End Region

#Region " Notify Property Changed Implementation "
    ''' <summary>
    ''' Raised when "CheckAccountApprovalLevelID" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""CheckAccountApprovalLevelID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CheckAccountApprovalLevelIDChanged As EventHandler

    ''' <summary>
    ''' Raised when "CheckAccountID" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""CheckAccountID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CheckAccountIDChanged As EventHandler

    ''' <summary>
    ''' Raised when "ApprovalLevelID" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""ApprovalLevelID"" property changes."), _
    Category("Field Change Events")> _
    Public Event ApprovalLevelIDChanged As EventHandler

    ''' <summary>
    ''' Raised when "MaxAmount" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""MaxAmount"" property changes."), _
    Category("Field Change Events")> _
    Public Event MaxAmountChanged As EventHandler

    ''' <summary>
    ''' Raised when "ApprovalRank" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""ApprovalRank"" property changes."), _
    Category("Field Change Events")> _
    Public Event ApprovalRankChanged As EventHandler

    ''' <summary>
    ''' Raised when "RightName" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""RightName"" property changes."), _
    Category("Field Change Events")> _
    Public Event RightNameChanged As EventHandler

    ''' <summary>
    ''' Raised when "CreateByUserID" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Raised when "CreateDate" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Raised when "ModifyByUserID" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Raised when "ModifyDate" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Raised when "RequireCourtApproval" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""RequireCourtApproval"" property changes."), _
    Category("Field Change Events")> _
    Public Event RequireCourtApprovalChanged As EventHandler

    ''' <summary>
    ''' Raised when "RequireFinanceApproval" property changes.
    ''' </summary>
<Description("Event fired when the value in the ""RequireFinanceApproval"" property changes."), _
    Category("Field Change Events")> _
    Public Event RequireFinanceApprovalChanged As EventHandler

#End Region

#Region " Data Fields "
''' <summary>
''' Primary key/identity field for tblCheckAccountApprovalLevel
''' </summary>
''' <value>Integer, Max Length = 4</value>
''' <returns>Integer</returns>
    <DBColumn(False, DbType.Int32, _
     PrimaryKey:=True, _
     Description:="Primary key/identity field for tblCheckAccountApprovalLevel", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="CheckAccountApprovalLevelID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Primary key/identity field for tblCheckAccountApprovalLevel")> _
    Public Overridable Property CheckAccountApprovalLevelID() As Integer
        Get
            Return _CheckAccountApprovalLevelID
        End Get
        Set(value As Integer)
            ' Assigning the current value does nothing at all: there is no ValueChanged call, no
            ' event and no cache reset.
            If _CheckAccountApprovalLevelID <> value Then
                ' The cached child collection was loaded for the old key. Clearing it makes the
                ' next CheckApprovals read query again using the new CheckAccountApprovalLevelID.
                _FKT_CheckApprovals = Nothing
                ' ValueChanged is called before the field is overwritten, so it receives the real
                ' old value, for example ("CheckAccountApprovalLevelID", 0, 15) on a new record.
                ValueChanged("CheckAccountApprovalLevelID", _CheckAccountApprovalLevelID, value)
                _CheckAccountApprovalLevelID = value
                ' _bSuppressDirty only stops the Changed event. The field is still updated and
                ' ValueChanged has already been called.
                If Not _bSuppressDirty Then
                    RaiseEvent CheckAccountApprovalLevelIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
''' <summary>
''' 0 is the value for an unsaved record. CheckApprovals uses ID &gt; 0 to decide whether to run its
''' query, so a record with key 0 gets an empty child collection.
''' </summary>
Protected _CheckAccountApprovalLevelID As Integer = 0
''' <summary>
''' The unique identifier of the check account record defined in tblCheckAccount
''' </summary>
''' <value>Integer, Max Length = 4</value>
''' <returns>Integer</returns>
    <DBColumn(True, DbType.Int32, _
     PrimaryKey:=False, _
     Description:="The unique identifier of the check account record defined in tblCheckAccount", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="CheckAccountID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The unique identifier of the check account record defined in tblCheckAccount")> _
    Public Overridable Property CheckAccountID() As Integer
        Get
            Return _CheckAccountID
        End Get
        Set(value As Integer)
            ' The same compare, report, store and notify order is used by every integer column
            ' setter below. Assigning 7 when the field already holds 7 raises nothing.
            If _CheckAccountID <> value Then
                ValueChanged("CheckAccountID", _CheckAccountID, value)
                _CheckAccountID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CheckAccountIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _CheckAccountID As Integer = 0
''' <summary>
''' The unique identifier of an approval level defined in tblApprovalLevel
''' </summary>
''' <value>Integer, Max Length = 4</value>
''' <returns>Integer</returns>
    <DBColumn(True, DbType.Int32, _
     PrimaryKey:=False, _
     Description:="The unique identifier of an approval level defined in tblApprovalLevel", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="ApprovalLevelID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The unique identifier of an approval level defined in tblApprovalLevel")> _
    Public Overridable Property ApprovalLevelID() As Integer
        Get
            Return _ApprovalLevelID
        End Get
        Set(value As Integer)
            If _ApprovalLevelID <> value Then
                ValueChanged("ApprovalLevelID", _ApprovalLevelID, value)
                _ApprovalLevelID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ApprovalLevelIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _ApprovalLevelID As Integer = 0
''' <summary>
''' The maximum check amount used by the system to determine if a check requires approval at this level
''' </summary>
''' <value>Type Decimal</value>
''' <returns>Type Decimal</returns>
    <DBColumn(True, DbType.Currency, _
     PrimaryKey:=False, _
     Description:="The maximum check amount used by the system to determine if a check requires approval at this level", _
     MaxLength:=8, _
     DefaultValue:="", _
     NativeType:="money", _
     OBTS:=False, _
     ColumnName:="MaxAmount"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The maximum check amount used by the system to determine if a check requires approval at this level")> _
    Public Overridable Property MaxAmount() As Decimal
        Get
            Return _MaxAmount
        End Get
        Set(value As Decimal)
            ' Decimal comparison is exact, so 100 and 100.00 count as equal and raise no change.
            If _MaxAmount <> value Then
                ValueChanged("MaxAmount", _MaxAmount, value)
                _MaxAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent MaxAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
''' <summary>
''' The column is SQL money. A new row starts at 0 until a MaxAmount is assigned.
''' </summary>
Protected _MaxAmount As Decimal = 0
''' <value>Type Integer</value>
''' <returns>Type Integer</returns>
    <DBColumn(False, DbType.Int32, _
     PrimaryKey:=False, _
     Description:="", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="ApprovalRank"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    Public Overridable Property ApprovalRank() As Integer
        Get
            Return _ApprovalRank
        End Get
        Set(value As Integer)
            ' This setter works like the other integer setters. The Obsolete attribute on the
            ' property only produces compiler warnings for callers and does not change how it
            ' runs.
            If _ApprovalRank <> value Then
                ValueChanged("ApprovalRank", _ApprovalRank, value)
                _ApprovalRank = value
                If Not _bSuppressDirty Then
                    RaiseEvent ApprovalRankChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _ApprovalRank As Integer = 0
''' <summary>
''' Unique name of the right that allows user to set the check print approval status to Accepted/Rejected/Hold
''' </summary>
''' <value>String, Max Length = 50</value>
''' <returns>String</returns>
    <DBColumn(False, DbType.AnsiString, _
     PrimaryKey:=False, _
     Description:="Unique name of the right that allows user to set the check print approval status to Accepted/Rejected/Hold", _
     MaxLength:=50, _
     DefaultValue:="", _
     NativeType:="varchar", _
     OBTS:=False, _
     ColumnName:="RightName"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Unique name of the right that allows user to set the check print approval status to Accepted/Rejected/Hold")> _
    Public Overridable Property RightName() As String
        Get
            Return _RightName
        End Get
        Set(value As String)
            ' VB string inequality treats Nothing and "" as equal. Assigning Nothing while the
            ' field still holds "" therefore counts as no change and does not reach the length
            ' check.
            If _RightName <> value Then
                ' The limit is checked on the value before it is trimmed. A 48-character name
                ' followed by three spaces is 51 characters and throws, even though the stored
                ' trimmed name would be 48.
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("RightName", _RightName, value)
                ' ValueChanged received the untrimmed value, but the trimmed form is stored.
                ' Assigning "Approve " when "Approve" is stored passes the inequality test and
                ' raises a change, yet the stored text stays the same.
                _RightName = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent RightNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
''' <summary>
''' Starts as an empty string rather than Nothing, so the comparison and Trim in the setter work on
''' a new record.
''' </summary>
Protected _RightName As String = String.Empty
''' <summary>
''' Party ID that created this record
''' </summary>
''' <value>Integer, Max Length = 4</value>
''' <returns>Integer</returns>
    <DBColumn(True, DbType.Int32, _
     PrimaryKey:=False, _
     Description:="Party ID that created this record", _
     MaxLength:=4, _
     DefaultValue:="", _
     NativeType:="int", _
     OBTS:=False, _
     ColumnName:="CreateByUserID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _CreateByUserID As Integer = 0
''' <summary>
''' Date and Time of Record Creation
''' </summary>
''' <value>Type DateTime</value>
''' <returns>Type DateTime</returns>
    <DBColumn(True, DbType.DateTime, _
     PrimaryKey:=False, _
     Description:="Date and Time of Record Creation", _
     MaxLength:=8, _
     DefaultValue:="", _
     NativeType:="datetime", _
     OBTS:=False, _
     ColumnName:="CreateDate"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Date and Time of Record Creation")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(value As Date)
            ' Date inequality compares exact ticks, so a value that differs by a fraction of a
            ' second still counts as a change.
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
''' Nothing for a Date gives the type's default minimum value rather than a null. New records hold
''' that value until a date is assigned.
''' </summary>
Protected _CreateDate As Date = Nothing
''' <summary>
''' Party ID that modified this record
''' </summary>
''' <value>String, Max Length = 10</value>
''' <returns>String</returns>
    <DBColumn(True, DbType.StringFixedLength, _
     PrimaryKey:=False, _
     Description:="Party ID that modified this record", _
     MaxLength:=10, _
     DefaultValue:="", _
     NativeType:="nchar", _
     OBTS:=False, _
     ColumnName:="ModifyByUserID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Party ID that modified this record")> _
    Public Overridable Property ModifyByUserID() As String
        Get
            Return _ModifyByUserID
        End Get
        Set(value As String)
            ' This follows the same string rules as RightName: the comparison treats Nothing as
            ' empty, the length is checked before trimming, and the trimmed text is stored.
            If _ModifyByUserID <> value Then
                ' The limit is 10, matching the nchar(10) column. An 11-character value throws
                ' MaxLengthExceededException, which carries the table name and the name of the
                ' current accessor.
                If value.Length > 10 Then
                    Throw New MaxLengthExceededException(value, 10, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _ModifyByUserID As String = String.Empty
''' <summary>
''' Date and Time of Record Modification
''' </summary>
''' <value>Type DateTime</value>
''' <returns>Type DateTime</returns>
    <DBColumn(True, DbType.DateTime, _
     PrimaryKey:=False, _
     Description:="Date and Time of Record Modification", _
     MaxLength:=8, _
     DefaultValue:="", _
     NativeType:="datetime", _
     OBTS:=False, _
     ColumnName:="ModifyDate"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Date and Time of Record Modification")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(value As Date)
            ' This follows the same change rule as CreateDate, and unset values again hold the
            ' Date type's default.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _ModifyDate As Date = Nothing
''' <summary>
''' A flag to indicate whether court approval is needed for the approval level.
''' </summary>
''' <value>Boolean, Max Length = 1</value>
''' <returns>Boolean</returns>
    <DBColumn(True, DbType.Boolean, _
     PrimaryKey:=False, _
     Description:="A flag to indicate whether court approval is needed for the approval level.", _
     MaxLength:=1, _
     DefaultValue:="", _
     NativeType:="bit", _
     OBTS:=False, _
     ColumnName:="RequireCourtApproval"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("A flag to indicate whether court approval is needed for the approval level.")> _
    Public Overridable Property RequireCourtApproval() As Boolean
        Get
            Return _RequireCourtApproval
        End Get
        Set(value As Boolean)
            ' This is a plain Boolean toggle. Only a real flip from False to True or back calls
            ' ValueChanged and can raise the event.
            If _RequireCourtApproval <> value Then
                ValueChanged("RequireCourtApproval", _RequireCourtApproval, value)
                _RequireCourtApproval = value
                If Not _bSuppressDirty Then
                    RaiseEvent RequireCourtApprovalChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _RequireCourtApproval As Boolean = False
''' <summary>
''' A flag to indicate whether finance approval is needed for the approval level.
''' </summary>
''' <value>Boolean, Max Length = 1</value>
''' <returns>Boolean</returns>
    <DBColumn(True, DbType.Boolean, _
     PrimaryKey:=False, _
     Description:="A flag to indicate whether finance approval is needed for the approval level.", _
     MaxLength:=1, _
     DefaultValue:="", _
     NativeType:="bit", _
     OBTS:=False, _
     ColumnName:="RequireFinanceApproval"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("A flag to indicate whether finance approval is needed for the approval level.")> _
    Public Overridable Property RequireFinanceApproval() As Boolean
        Get
            Return _RequireFinanceApproval
        End Get
        Set(value As Boolean)
            If _RequireFinanceApproval <> value Then
                ValueChanged("RequireFinanceApproval", _RequireFinanceApproval, value)
                _RequireFinanceApproval = value
                If Not _bSuppressDirty Then
                    RaiseEvent RequireFinanceApprovalChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
Protected _RequireFinanceApproval As Boolean = False
#End Region

#Region " FK Child Classes "

''' <summary>
    ''' Returns a Collection of rows from dbo.tblCheckApproval based on values of CheckAccountApprovalLevelID 
    ''' </summary>
    <ComponentModel.Description("Returns a Collection of rows from dbo.tblCheckAccountApprovalLevel (Used to associate the different print approval levels and their corresponding max amounts that checks of a specific check account must go through before getting printed.) based on values of CheckAccountApprovalLevelID "), _
ForeignKeyTable("tblCheckApproval", "CheckAccountApprovalLevelID", "tblCheckAccountApprovalLevel", "CheckAccountApprovalLevelID", CascadeSave:=True), _
    ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CheckApprovals() As cCheckApprovals
        Get
            ' The child collection is built once and reused. It is rebuilt only after the key
            ' changes through CheckAccountApprovalLevelID or after a failed load.
            If _FKT_CheckApprovals Is Nothing Then
                ' The collection receives _GlobalClass as it stands, which is Nothing when this
                ' item uses the shared global object.
                _FKT_CheckApprovals = New cCheckApprovals(_DB_, _GlobalClass)
                ' Unsaved rows have no key to match, so they skip the query and get an empty
                ' collection, which is still linked to this parent below.
                If Me.ID > 0 Then
                    ' The query selects the child class's own column list from its table, without
                    ' taking shared locks, filtered by a parameter rather than by text
                    ' concatenated into the SQL.
                    Dim sSQL As String = "SELECT " & _FKT_CheckApprovals.GetCSVListofDBFields & " FROM " & _FKT_CheckApprovals.GetTableName & " WITH (NOLOCK) WHERE CheckAccountApprovalLevelID = @CheckAccountApprovalLevelID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
                    Try
                        ' The parameter value is read from CheckAccountApprovalLevelID, which
                        ' returns the same field that ID tested above.
                        cmd.Parameters.Add(_DB.Param("@CheckAccountApprovalLevelID", Me.CheckAccountApprovalLevelID))
                        _FKT_CheckApprovals.Load(cmd)
                    Catch
                        ' Clearing the cache before rethrowing means a later read does not get a
                        ' half-loaded collection; it runs the query again instead.
                        _FKT_CheckApprovals = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or throws.
                        cmd.Dispose()
                    End Try
                End If
                ' The generic parent link is set before the typed one. Both are set even when no
                ' query ran, so an empty collection for a new row still refers back to it.
                _FKT_CheckApprovals.ParentItem = Me
                ' This cast throws InvalidCastException if the running object is not a
                ' cCheckAccountApprovalLevel, even though the property is declared on the base
                ' class.
                _FKT_CheckApprovals.ParentCheckAccountApprovalLevel = CType(Me, cCheckAccountApprovalLevel)
                ' InitChildClass is a base class step that runs after the parent links are in
                ' place, on both the loaded and the empty path.
                Me.InitChildClass(_FKT_CheckApprovals)
            End If
            Return _FKT_CheckApprovals
        End Get
    End Property
    ''' <summary>
    ''' Nothing means not loaded yet. The CheckAccountApprovalLevelID setter, a failed load and
    ''' Dispose all reset it to Nothing.
    ''' </summary>
    Protected _FKT_CheckApprovals As cCheckApprovals = Nothing

#End Region

#Region " IDisposable Support "
    ''' <summary>
    ''' Disposes of any contained undisposed member variables of this class
    ''' </summary>
    ''' <param name="disposing">Boolean(true or false)</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first. The references below are dropped afterwards, and the child
        ' collection is released rather than disposed here.
        MyBase.Dispose(disposing)
        ' After this, a later CheckApprovals read on the disposed item would try to build and load
        ' the collection again.
        _FKT_CheckApprovals = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
