' Represents one row of tblMasterGL as an abstract business object, where each public property
' mirrors a column described by its DBColumn attribute. Every setter follows the same path: it
' compares the new value with the stored one, reports the field name and the old and new values to
' the inherited ValueChanged, stores the value, and then raises that field's Changed event unless
' the inherited _bSuppressDirty flag is set. Text setters also turn Nothing into an empty string,
' reject over-length input before anything is recorded, and store the text trimmed. The
' constructor keeps a per-instance global object and database only when they differ from the
' shared ones, and GlobalClass falls back to the shared global whenever no instance one is held.
' Dispose drops the instance global.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Imports ElvaRo
Imports ElvaRo.ExtensionMethods
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Master General Ledger Links the Master Account to the Master Fund Table, the GL 
''' number is the combination of the two. - Individual Row Class for the tblMasterGL Table
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblMasterGL", _
              "Master General Ledger Links the Master Account to the Master Fund Table, the GL number is the combination of the two.", _
              FENRIZATableInfo.eClassType.Single, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cMasterGL", _
              CollectionClassName:="cMasterGLs", _
              IsAdminClass:=True, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 Description("Master General Ledger Links the Master Account to the Master Fund Table, the GL number is the combination of the two. - Individual Row Class for the tblMasterGL Table")> _
Public MustInherit Class cBaseMasterGL
    Inherits FENRIZABaseClassItem

#Region "Class Properties"
    ''' <summary>
    ''' Holds a global object only when one other than GlobalsShared was passed to the constructor;
    ''' it stays Nothing in the shared case and after Dispose.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Always yields a global object reference: the instance one if set, otherwise GlobalsShared.
    ''' Callers should read this property rather than _GlobalClass, which is Nothing whenever the
    ''' shared global is in use.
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
#End Region
#Region "Foreign Keys"
    ''' <summary>
    ''' Hidden from binding and property grids so that designers and bound lists do not treat the
    ''' parent collection as a column.
    ''' </summary>
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentMasterGLs() As cMasterGLs
        Get
            ' CType returns Nothing when ParentCollection is Nothing, and throws
            ' InvalidCastException when the item sits in a collection of any type other than
            ' cMasterGLs.
            Return CType(ParentCollection, cMasterGLs)
        End Get
    End Property
#End Region
#Region "Standard Constructor/Destructor Code"
    ''' <summary>
    ''' Builds the row against a given database and global object; the base constructor receives pDB
    ''' first, and this class's field initializers run before the body below, so every column starts
    ''' at its declared default.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing GlobalsShared or Nothing leaves _GlobalClass empty, so GlobalClass resolves to
        ' the shared global in both cases and no instance ever holds its own reference to the
        ' shared object.
        If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' Only a database other than DataBaseShared is kept in _DB_; a shared or missing database
        ' leaves _DB_ as the base constructor set it.
        If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs last, after the optional global and database have been stored, so an override
        ' of Init can read them. Because it is called from this constructor, an override in a
        ' derived class runs before that class's own field initializers.
        Call Me.Init()
    End Sub

    ''' <summary>
    ''' The parameterless constructor skips the global and database handling entirely, so
    ''' GlobalClass returns GlobalsShared until Init or a derived class changes that.
    ''' </summary>
    Public Sub New()
        Me.Init()
    End Sub

    ''' <summary>
    ''' Runs the base initialisation first and then marks this row type as having no child table; a
    ''' call to MyBase.Init placed after the assignment could overwrite the flag.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Applied on every Init call, so the flag is reset to False even if it was changed
        ' earlier.
        _HasChildTable = False
    End Sub

#End Region

#Region "Primary Key"
    ''' <summary>
    ''' ID reads and writes the same backing field as MasterGLID, but its setter stores the value
    ''' directly, without calling ValueChanged and without raising MasterGLIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _MasterGLID
        End Get
        Set(ByVal value As Integer)
            _MasterGLID = value
        End Set
    End Property
#End Region

#Region "Change Events"

#Region "Primary Key Change"
    ''' <summary>
    ''' Raised only from the MasterGLID setter; assigning through ID changes the same field but does
    ''' not raise this event.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""MasterGLID"" property changes.")> _
    Public Event MasterGLIDChanged As EventHandler
#End Region

#Region "Database Field Change Events"

    ''' <summary>
    ''' Every field event carries EventArgs.Empty and is raised after the new value has been stored,
    ''' so a handler must read the property to learn the new value. None of them is raised when the
    ''' assigned value equals the current one or while _bSuppressDirty is True.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""GLCode"" property changes.")> _
    Public Event GLCodeChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""MasterFundID"" property changes.")> _
    Public Event MasterFundIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""MasterAccountID"" property changes.")> _
    Public Event MasterAccountIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""OffsetMasterGLID"" property changes.")> _
    Public Event OffsetMasterGLIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""MergeToMasterGLID"" property changes.")> _
    Public Event MergeToMasterGLIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""GLDescription"" property changes.")> _
    Public Event GLDescriptionChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Active"" property changes.")> _
    Public Event ActiveChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""PayeeName"" property changes.")> _
    Public Event PayeeNameChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""DORSection"" property changes.")> _
    Public Event DORSectionChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""DORLineItem"" property changes.")> _
    Public Event DORLineItemChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ArticleVFeeType"" property changes.")> _
    Public Event ArticleVFeeTypeChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""MandatoryDiscretionary"" property changes.")> _
    Public Event MandatoryDiscretionaryChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""PaymentPriority"" property changes.")> _
    Public Event PaymentPriorityChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""DORLineCode"" property changes.")> _
    Public Event DORLineCodeChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AgencyID"" property changes.")> _
    Public Event AgencyIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CheckAccountID"" property changes.")> _
    Public Event CheckAccountIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""HoldingAccount"" property changes.")> _
    Public Event HoldingAccountChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AgencyYearlyPayAmount"" property changes.")> _
    Public Event AgencyYearlyPayAmountChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""PayAmountExceededAgencyID"" property changes.")> _
    Public Event PayAmountExceededAgencyIDChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AgencyCheckStartDate"" property changes.")> _
    Public Event AgencyCheckStartDateChanged As EventHandler

    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CourtID"" property changes.")> _
    Public Event CourtIDChanged As EventHandler

#End Region

#End Region

#Region "Database Fields"
    ''' <summary>
    ''' The primary key column; CourtID carries the same PrimaryKey:=True marking and the same False
    ''' first attribute argument.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key Id for tblMasterGL", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID")> _
    <Category("Database Fields")> _
    <Description("Primary Key Id for tblMasterGL")> _
    Public Overridable Property MasterGLID() As Integer
        Get
            Return _MasterGLID
        End Get
        Set(ByVal value As Integer)
            ' The equality test means assigning the current value again calls neither ValueChanged
            ' nor the event.
            If _MasterGLID <> value Then
                ' ValueChanged is called before the field is overwritten, so it receives the real
                ' previous value, for example 0 and then 17 when a new row is given key 17.
                ValueChanged("MasterGLID", _MasterGLID, value)
                _MasterGLID = value
                ' _bSuppressDirty only silences the event: the value is still stored and
                ' ValueChanged still runs.
                If Not _bSuppressDirty Then RaiseEvent MasterGLIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A new row starts with key 0 until a value is assigned through MasterGLID or ID.
    ''' </summary>
    Protected _MasterGLID As Integer = 0

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code used to identify the fund/account number combination.  Not required but can be used to differentiate multiple entries with the same gl number.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GLCode")> _
    <Category("Database Fields")> _
    <Description("Code used to identify the fund/account number combination.  Not required but can be used to differentiate multiple entries with the same gl number.")> _
    Public Overridable Property GLCode() As String
        Get
            Return _GLCode
        End Get
        Set(ByVal value As String)
            ' Visual Basic string comparison treats Nothing and an empty string as equal, so
            ' assigning Nothing while the field is empty is ignored. Assigning Nothing while
            ' the field holds text passes this test, and the field is then cleared to an empty
            ' string. The other text setters follow the same rules.
            If _GLCode <> value Then
                ' Normalising here lets the length check and Trim below run without a null test.
                If value Is Nothing Then value = String.Empty
                ' The limit is checked on the untrimmed text, so leading and trailing spaces
                ' count: 48 letters plus three trailing spaces is 51 characters and throws, even
                ' though 48 characters would be stored. The exception leaves the field and the
                ' change record untouched.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                ' ValueChanged receives the text as passed, before trimming, while the field
                ' receives the trimmed text, so the two can differ by surrounding spaces.
                ValueChanged("GLCode", _GLCode, value)
                ' Example: with the field holding "ABC", assigning "ABC " passes the inequality
                ' test, so ValueChanged runs and GLCodeChanged is raised, yet the stored value
                ' stays "ABC".
                _GLCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent GLCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so the getter never returns Nothing for a new
    ''' row.
    ''' </summary>
    Protected _GLCode As String = String.Empty

    ''' <summary>
    ''' Together with MasterAccountID this identifies the fund and account pair; the setter accepts
    ''' any Integer and does not look the number up.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblMasterFund", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MasterFundID")> _
    <Category("Database Fields")> _
    <Description("Link to tblMasterFund")> _
    Public Overridable Property MasterFundID() As Integer
        Get
            Return _MasterFundID
        End Get
        Set(ByVal value As Integer)
            If _MasterFundID <> value Then
                ValueChanged("MasterFundID", _MasterFundID, value)
                _MasterFundID = value
                If Not _bSuppressDirty Then RaiseEvent MasterFundIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _MasterFundID As Integer = 0

    ''' <summary>
    ''' Same setter pattern as MasterFundID; 0 is both the field default and the column default in
    ''' the attribute.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblMasterAccount", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MasterAccountID")> _
    <Category("Database Fields")> _
    <Description("Link to tblMasterAccount")> _
    Public Overridable Property MasterAccountID() As Integer
        Get
            Return _MasterAccountID
        End Get
        Set(ByVal value As Integer)
            If _MasterAccountID <> value Then
                ValueChanged("MasterAccountID", _MasterAccountID, value)
                _MasterAccountID = value
                If Not _bSuppressDirty Then RaiseEvent MasterAccountIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _MasterAccountID As Integer = 0

    ''' <summary>
    ''' Holds a MasterGLID value as a plain Integer; this class does not check that it names an
    ''' existing row or differs from this row's own key.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicates what MasterGLID to make offsetting entries to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OffsetMasterGLID")> _
    <Category("Database Fields")> _
    <Description("Indicates what MasterGLID to make offsetting entries to.")> _
    Public Overridable Property OffsetMasterGLID() As Integer
        Get
            Return _OffsetMasterGLID
        End Get
        Set(ByVal value As Integer)
            If _OffsetMasterGLID <> value Then
                ValueChanged("OffsetMasterGLID", _OffsetMasterGLID, value)
                _OffsetMasterGLID = value
                If Not _bSuppressDirty Then RaiseEvent OffsetMasterGLIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _OffsetMasterGLID As Integer = 0

    ''' <summary>
    ''' Like OffsetMasterGLID, stored as given with 0 as the starting value.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="MasterGLID to merge this MasterGLID to.  Used for mass updates during fee changes.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MergeToMasterGLID")> _
    <Category("Database Fields")> _
    <Description("MasterGLID to merge this MasterGLID to.  Used for mass updates during fee changes.")> _
    Public Overridable Property MergeToMasterGLID() As Integer
        Get
            Return _MergeToMasterGLID
        End Get
        Set(ByVal value As Integer)
            If _MergeToMasterGLID <> value Then
                ValueChanged("MergeToMasterGLID", _MergeToMasterGLID, value)
                _MergeToMasterGLID = value
                If Not _bSuppressDirty Then RaiseEvent MergeToMasterGLIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _MergeToMasterGLID As Integer = 0

    ''' <summary>
    ''' Uses the 255-character limit; Nothing, trimming and the length check behave exactly as in
    ''' the GLCode setter.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of gl number.  Not required but can be used to differentiate multiple entries with the same gl number.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GLDescription")> _
    <Category("Database Fields")> _
    <Description("Description of gl number.  Not required but can be used to differentiate multiple entries with the same gl number.")> _
    Public Overridable Property GLDescription() As String
        Get
            Return _GLDescription
        End Get
        Set(ByVal value As String)
            If _GLDescription <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                ValueChanged("GLDescription", _GLDescription, value)
                _GLDescription = value.Trim
                If Not _bSuppressDirty Then RaiseEvent GLDescriptionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _GLDescription As String = String.Empty

    ''' <summary>
    ''' A new row starts inactive (False), matching the column default in the attribute.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that this General Ledger being kept is active or not", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
    <Category("Database Fields")> _
    <Description("Indicates that this General Ledger being kept is active or not")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            ' A Boolean only changes when flipped, so assigning the same flag twice raises
            ' ActiveChanged at most once.
            If _Active <> value Then
                ValueChanged("Active", _Active, value)
                _Active = value
                If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _Active As Boolean = False

    ''' <summary>
    ''' Text field with a 255-character limit handled by the shared text setter rules.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Payee name for the gl number (i.e. agency name, DOR report name, etc).  Not required and can be used primarily for reporting purposes.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayeeName")> _
    <Category("Database Fields")> _
    <Description("Payee name for the gl number (i.e. agency name, DOR report name, etc).  Not required and can be used primarily for reporting purposes.")> _
    Public Overridable Property PayeeName() As String
        Get
            Return _PayeeName
        End Get
        Set(ByVal value As String)
            If _PayeeName <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                ValueChanged("PayeeName", _PayeeName, value)
                _PayeeName = value.Trim
                If Not _bSuppressDirty Then RaiseEvent PayeeNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _PayeeName As String = String.Empty

    ''' <summary>
    ''' Same 255-character text rules; the stored value is trimmed, so sections differing only by
    ''' surrounding spaces end up identical.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Categorizes GL Numbers into sections for the purpose of DOR reporting.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DORSection")> _
    <Category("Database Fields")> _
    <Description("Categorizes GL Numbers into sections for the purpose of DOR reporting.")> _
    Public Overridable Property DORSection() As String
        Get
            Return _DORSection
        End Get
        Set(ByVal value As String)
            If _DORSection <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                ValueChanged("DORSection", _DORSection, value)
                _DORSection = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DORSectionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _DORSection As String = String.Empty

    ''' <summary>
    ''' Same 255-character text rules as DORSection.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Categorizes GL Numbers into line items for the purpose of DOR reporting.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DORLineItem")> _
    <Category("Database Fields")> _
    <Description("Categorizes GL Numbers into line items for the purpose of DOR reporting.")> _
    Public Overridable Property DORLineItem() As String
        Get
            Return _DORLineItem
        End Get
        Set(ByVal value As String)
            If _DORLineItem <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                ValueChanged("DORLineItem", _DORLineItem, value)
                _DORLineItem = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DORLineItemChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _DORLineItem As String = String.Empty

    ''' <summary>
    ''' The setter stores any Int16 value; the codes listed in the attribute description are not
    ''' checked here, and a new row starts at 0.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Article V fee type:  0 - Not Assigned, 1 - Court Cost, 2 - Fine, 3 - Service Fee, 4 - Other", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="ArticleVFeeType")> _
    <Category("Database Fields")> _
    <Description("Article V fee type:  0 - Not Assigned, 1 - Court Cost, 2 - Fine, 3 - Service Fee, 4 - Other")> _
    Public Overridable Property ArticleVFeeType() As Int16
        Get
            Return _ArticleVFeeType
        End Get
        Set(ByVal value As Int16)
            If _ArticleVFeeType <> value Then
                ValueChanged("ArticleVFeeType", _ArticleVFeeType, value)
                _ArticleVFeeType = value
                If Not _bSuppressDirty Then RaiseEvent ArticleVFeeTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _ArticleVFeeType As Int16 = 0

    ''' <summary>
    ''' Limited to 50 characters and trimmed; the setter does not restrict the text to the letters
    ''' named in the description.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Indicates if the disbursement is mandatory or discretionary.  M = Mandatory, D = Discretionary", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MandatoryDiscretionary")> _
    <Category("Database Fields")> _
    <Description("Indicates if the disbursement is mandatory or discretionary.  M = Mandatory, D = Discretionary")> _
    Public Overridable Property MandatoryDiscretionary() As String
        Get
            Return _MandatoryDiscretionary
        End Get
        Set(ByVal value As String)
            If _MandatoryDiscretionary <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                ValueChanged("MandatoryDiscretionary", _MandatoryDiscretionary, value)
                _MandatoryDiscretionary = value.Trim
                If Not _bSuppressDirty Then RaiseEvent MandatoryDiscretionaryChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _MandatoryDiscretionary As String = String.Empty

    ''' <summary>
    ''' Stored like any other Integer column; this class does not fill it in automatically.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _CreateByUserID As Integer = 0

    ''' <summary>
    ''' The attribute lists a database default, but the property itself starts from the field
    ''' initialiser below, not from that default.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue (midnight, 1 January of year 1), so the
    ''' first assignment of any real date differs from it and raises CreateDateChanged.
    ''' </summary>
    Protected _CreateDate As Date = Nothing

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _ModifyByUserID As Integer = 0

    ''' <summary>
    ''' Same Date pattern as CreateDate; the initial value is Date.MinValue, not the current time.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date.MinValue until assigned, as with the other Date fields.
    ''' </summary>
    Protected _ModifyDate As Date = Nothing

    ''' <summary>
    ''' Plain Integer with starting value 0; the setter does not check order or duplicates against
    ''' other rows.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="the order in which mastergls should be paid (starting with lowest number)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPriority")> _
    <Category("Database Fields")> _
    <Description("the order in which mastergls should be paid (starting with lowest number)")> _
    Public Overridable Property PaymentPriority() As Integer
        Get
            Return _PaymentPriority
        End Get
        Set(ByVal value As Integer)
            If _PaymentPriority <> value Then
                ValueChanged("PaymentPriority", _PaymentPriority, value)
                _PaymentPriority = value
                If Not _bSuppressDirty Then RaiseEvent PaymentPriorityChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _PaymentPriority As Integer = 0

    ''' <summary>
    ''' The Obsolete marking covers the whole property, while its setter still follows the
    ''' 50-character text rules used by GLCode.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DORLineCode")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <Category("Database Fields")> _
    Public Overridable Property DORLineCode() As String
        Get
            Return _DORLineCode
        End Get
        Set(ByVal value As String)
            If _DORLineCode <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                ValueChanged("DORLineCode", _DORLineCode, value)
                _DORLineCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DORLineCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _DORLineCode As String = String.Empty

    ''' <summary>
    ''' Stored as given; 0 is the starting value.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty for the agency that should get the money from this GL.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AgencyID")> _
    <Category("Database Fields")> _
    <Description("ID from tblParty for the agency that should get the money from this GL.")> _
    Public Overridable Property AgencyID() As Integer
        Get
            Return _AgencyID
        End Get
        Set(ByVal value As Integer)
            If _AgencyID <> value Then
                ValueChanged("AgencyID", _AgencyID, value)
                _AgencyID = value
                If Not _bSuppressDirty Then RaiseEvent AgencyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _AgencyID As Integer = 0

    ''' <summary>
    ''' Same Integer pattern as AgencyID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCheckAccount for the checkaccount to draw monies paid to the agency that is owed money from this GL.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckAccountID")> _
    <Category("Database Fields")> _
    <Description("ID from tblCheckAccount for the checkaccount to draw monies paid to the agency that is owed money from this GL.")> _
    Public Overridable Property CheckAccountID() As Integer
        Get
            Return _CheckAccountID
        End Get
        Set(ByVal value As Integer)
            If _CheckAccountID <> value Then
                ValueChanged("CheckAccountID", _CheckAccountID, value)
                _CheckAccountID = value
                If Not _bSuppressDirty Then RaiseEvent CheckAccountIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _CheckAccountID As Integer = 0

    ''' <summary>
    ''' Starts as False; only a real flip of the flag records a change.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this masterGL is a holding account.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="HoldingAccount")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not this masterGL is a holding account.")> _
    Public Overridable Property HoldingAccount() As Boolean
        Get
            Return _HoldingAccount
        End Get
        Set(ByVal value As Boolean)
            If _HoldingAccount <> value Then
                ValueChanged("HoldingAccount", _HoldingAccount, value)
                _HoldingAccount = value
                If Not _bSuppressDirty Then RaiseEvent HoldingAccountChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _HoldingAccount As Boolean = False

    ''' <summary>
    ''' Decimal equality ignores scale, so assigning 100.00 when 100 is stored is treated as no
    ''' change and raises no event.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount of money the Agency from field AgencyID is to receive on a yearly basis.  ", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AgencyYearlyPayAmount")> _
    <Category("Database Fields")> _
    <Description("The amount of money the Agency from field AgencyID is to receive on a yearly basis.  ")> _
    Public Overridable Property AgencyYearlyPayAmount() As Decimal
        Get
            Return _AgencyYearlyPayAmount
        End Get
        Set(ByVal value As Decimal)
            If _AgencyYearlyPayAmount <> value Then
                ValueChanged("AgencyYearlyPayAmount", _AgencyYearlyPayAmount, value)
                _AgencyYearlyPayAmount = value
                If Not _bSuppressDirty Then RaiseEvent AgencyYearlyPayAmountChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _AgencyYearlyPayAmount As Decimal = 0

    ''' <summary>
    ''' Stored as given with 0 as the starting value; this class does not compare it with AgencyID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="the ID of the agency from tblParty which is to receive any monies exceeding AgencyYearlyPayAmount.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PayAmountExceededAgencyID")> _
    <Category("Database Fields")> _
    <Description("the ID of the agency from tblParty which is to receive any monies exceeding AgencyYearlyPayAmount.")> _
    Public Overridable Property PayAmountExceededAgencyID() As Integer
        Get
            Return _PayAmountExceededAgencyID
        End Get
        Set(ByVal value As Integer)
            If _PayAmountExceededAgencyID <> value Then
                ValueChanged("PayAmountExceededAgencyID", _PayAmountExceededAgencyID, value)
                _PayAmountExceededAgencyID = value
                If Not _bSuppressDirty Then RaiseEvent PayAmountExceededAgencyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _PayAmountExceededAgencyID As Integer = 0

    ''' <summary>
    ''' Starts at Date.MinValue, so a row whose date was never set compares earlier than any real
    ''' date.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The earliest CashierDate from tblTransaction to be queried when creating agency checks for this mastergl.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AgencyCheckStartDate")> _
    <Category("Database Fields")> _
    <Description("The earliest CashierDate from tblTransaction to be queried when creating agency checks for this mastergl.")> _
    Public Overridable Property AgencyCheckStartDate() As Date
        Get
            Return _AgencyCheckStartDate
        End Get
        Set(ByVal value As Date)
            If _AgencyCheckStartDate <> value Then
                ValueChanged("AgencyCheckStartDate", _AgencyCheckStartDate, value)
                _AgencyCheckStartDate = value
                If Not _bSuppressDirty Then RaiseEvent AgencyCheckStartDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _AgencyCheckStartDate As Date = Nothing

    ''' <summary>
    ''' The second column marked as key alongside MasterGLID, and the last column in the class;
    ''' unlike MasterGLID it has no separate accessor that bypasses change tracking.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
    <Category("Database Fields")> _
    <Description("ID from tblCourt to which this record is related.")> _
    Public Overridable Property CourtID() As Integer
        Get
            Return _CourtID
        End Get
        Set(ByVal value As Integer)
            If _CourtID <> value Then
                ValueChanged("CourtID", _CourtID, value)
                _CourtID = value
                If Not _bSuppressDirty Then RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    Protected _CourtID As Integer = 0

#End Region

#Region "Declarations"

#End Region

#Region "Standard Methods"
#Region "Class Property INI Code"

    ''' <summary>
    ''' The base class is disposed first, and only then is the instance global released.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After this, GlobalClass returns GlobalsShared rather than the global passed to the
        ' constructor.
        _GlobalClass = Nothing
    End Sub
#End Region

#End Region
#Region "Methods"
#End Region
End Class
