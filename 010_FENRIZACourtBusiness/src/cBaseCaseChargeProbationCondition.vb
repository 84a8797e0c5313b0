Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data

''' <summary>
''' Base record for one probation condition on a charge. It is MustInherit, so rows are created
''' through a derived class. The table attribute names cCaseChargeProbationCondition and
''' cCaseChargeProbationConditions as the item and collection classes. These attributes describe the
''' table, so they must stay in step with the DBColumn attributes below.
''' </summary>
<Serializable(),
    FENRIZATableInfo("tblCaseChargeProbationCondition", "Stores which probation conditions are relevant to parent casecharge.", FENRIZATableInfo.eClassType.ForeignParents, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeProbationCondition", CollectionClassName:="cCaseChargeProbationConditions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False),
    System.ComponentModel.Category("Foreign Parents"),
    System.ComponentModel.Description("Stores which probation conditions are relevant to parent casecharge. - Individual Row Class for the tblCaseChargeProbationCondition Table")>
Public MustInherit Class cBaseCaseChargeProbationCondition
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "  Instance Variables  "
    ' Place all instance variables here.
    ' Generally, we assume that all instance variables will not be initialized; therefore
    ' if an instance variable is not initialized to a value other than the VB default, then
    ' it should not appear in the Init() method.
    '
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' An Integer set to Nothing starts at 0. A zero here cannot be told apart from a zero that was
    ''' assigned on purpose.
    ''' </summary>
    Protected _CaseChargeProbationConditionID As Integer = Nothing
    Protected _CaseChargeID As Integer = Nothing
    Protected _ProbationConditionCode As String = String.Empty
    Protected _Years As Integer = Nothing
    Protected _Months As Integer = Nothing
    Protected _Days As Integer = Nothing
    Protected _Hours As Integer = Nothing
    Protected _CreateByUserID As Integer = Nothing
    ''' <summary>
    ''' A DateTime set to Nothing starts at DateTime.MinValue, not at a null. CreateDate and
    ''' ModifyDate both hold that value until they are set.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Integer = Nothing
    Protected _ModifyDate As DateTime = Nothing
    Protected _CaseChargeRecommendationID As Integer = Nothing
#End Region

#Region "  Constructors and Initializers  "

    ''' <summary>
    ''' This function SHOULD be the only one that can access Globals.
    ''' It is here that each item in the collection is granted access
    ''' to the global class, if the database has already been loaded into
    ''' the global space.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' With no private global held, this falls back to the shared one. This covers items
            ' built by the parameterless constructor and items whose global was the shared
            ' instance.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Class constructor.
    ''' </summary>
    ''' <alert class="important">
    ''' <para>
    ''' All constructors here have to accept NO More than three objects:
    ''' The "Global Object Space" in the form of a cGlobal (the global class), the 
    ''' name of the remote database (a string), and the file path to that database. 
    ''' These must be the ONLY objects that can be passed to the constructor
    ''' automatically!
    ''' </para>
    ''' <para>
    ''' All constructors MUST set these items first: (1) Set the base class Global/Local member. This MUST be first
    ''' because if "NotGlobal" is true, then we do not echo to global scope.  (2) Set the GroupID, to indicate
    ''' to which logical group of objects this object belongs.
    ''' </para>
    ''' <para>
    ''' For any new constructors you make that have other parameters, you must
    ''' move Global/Local scope settings and the GroupID setting FIRST, before
    ''' doing anything else in your constructor.
    ''' </para>
    ''' </alert>
    ''' <param name="pDB">Database name to use when establishing the database connection (required)</param>
    ''' <param name="pGlobal">Reference to the "Global data space (required)</param>
    ''' <remarks>
    ''' This is the Shared Remoting constructor, which is clearly documented
    ''' online at ShareRemote/OBTS help
    ''' </remarks>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        ' VB requires the base constructor call to come first, so it runs before either the global
        ' or the database is examined here.
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' A global that is the shared instance is not stored, which leaves _GlobalClass as
            ' Nothing. GlobalClass then reads CourtDataLayer.GlobalsShared on every call, so this
            ' item follows that shared value if it is replaced later.
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                Me._GlobalClass = pGlobal
            End If
        End If
        ' Only a database other than the shared one, and not Nothing, is kept in _DB_. A null or
        ' shared pDB leaves _DB_ as the base constructor left it.
        If pDB IsNot CourtDataLayer.DataBaseShared Then
            If pDB IsNot Nothing Then
                Me._DB_ = pDB
            End If
        End If
        ' Init runs after the global and database have been assigned, so anything Init does can
        ' already see them.
        Init()
    End Sub

    ''' <summary>
    ''' Default constructor.
    ''' </summary>
    ''' <remarks>
    ''' Do not include the global constructor in this item.  This is accounted for in
    ''' the parent collection class, ConstructItem() function.
    ''' </remarks>
    Public Sub New()
        ' no call to the global class constructor; that is handled by the
        ' new() constructor that we override.

        MyBase.New()
        ' The parameterless constructor stores no global and no database, so GlobalClass uses the
        ' shared global unless one is assigned later.
        Init()
    End Sub

    ''' <summary>
    ''' Initialize any instance variables here.

    ''' </summary>
    ''' <remarks>
    ''' Do not include the global constructor in this item.  This is accounted for in
    ''' the parent collection class, ConstructItem() function.
    ''' </remarks>
    Overrides Sub Init()
        ' The base Init runs first, so the line below overrides whatever the base sets for
        ' _HasChildTable. This record type declares that it has no child table.
        MyBase.Init()
        Me._HasChildTable = False
    End Sub

#End Region

#Region "  Parent Collection  "

    ''' <summary>
    ''' Reference back to the collection object that owns this
    ''' member.  
    ''' </summary>
    ''' <remarks>
    ''' According to the item "Category", this should either be
    ''' sorted into the "Primary Data" collection, or the "Foreign Parents" collection.
    ''' </remarks>
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentCaseChargeProbationConditions As cCaseChargeProbationConditions
        Get
            ' CType returns Nothing when there is no parent collection. It throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(Me.ParentCollection, cCaseChargeProbationConditions)
        End Get
    End Property

#End Region

#Region "  ID / Name Code  "

    ''' <summary>
    ''' ID shares its backing field with CaseChargeProbationConditionID, but this setter writes the
    ''' field directly. It skips ValueChanged and never raises
    ''' CaseChargeProbationConditionIDChanged.
    ''' </summary>
    Overrides Property ID As Integer
        Get
            Return Me._CaseChargeProbationConditionID
        End Get
        Set(value As Integer)
            Me._CaseChargeProbationConditionID = value
        End Set
    End Property

#End Region

#Region "  Change Events  "

    ''' <summary>
    ''' Fires when the value for CaseChargeProbationConditionID has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: CaseChargeProbationConditionID Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeProbationConditionID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeProbationConditionIDChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for CaseChargeID has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: CaseChargeID Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for ProbationConditionCode has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: ProbationConditionCode Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationConditionCode"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ProbationConditionCodeChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for Years has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: Years Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""Years"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event YearsChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for Months has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: Months Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""Months"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event MonthsChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for Days has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: Days Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""Days"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event DaysChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for Hours has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: Hours Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""Hours"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event HoursChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for CreateByUserID has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: CreateByUserID Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for CreateDate has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: CreateDate Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for ModifyByUserID has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: ModifyByUserID Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for ModifyDate has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: ModifyDate Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Fires when the value for CaseChargeRecommendationID has changed.
    ''' </summary>
    ''' <remarks>
    ''' This event is raised ONLY when the value is changed in code or by the user in
    ''' the grid.  This event is NOT raised when the value is initialized by filling the
    ''' object with data from the database, or after a successful insert returns the 
    ''' new ID of the record inserted.
    ''' 
    ''' Bound to: CaseChargeRecommendationID Property
    ''' </remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeRecommendationID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeRecommendationIDChanged As EventHandler

#End Region

#Region "  Data Columns  "

    ''' <summary>
    ''' This is the only column marked PrimaryKey. Its value is the same one that ID reads and
    ''' writes.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseChargeProbationCondition.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeProbationConditionID"),
        Category("Database Fields"), Description("Primary key/identity field for tblCaseChargeProbationCondition.")>
    Public Overridable Property CaseChargeProbationConditionID As Integer
        Get
            Return Me._CaseChargeProbationConditionID
        End Get

        Set(value As Integer)
            ' Setting the value a field already holds does nothing. No ValueChanged call is made
            ' and no event is raised.
            If Me._CaseChargeProbationConditionID <> value Then
                ' ValueChanged is called before the assignment, so the old value is still in the
                ' field when it is passed. This order is the same in every setter below.
                Me.ValueChanged("CaseChargeProbationConditionID", Me._CaseChargeProbationConditionID, value)
                Me._CaseChargeProbationConditionID = value
                ' While _bSuppressDirty is true the change event is not raised. ValueChanged and
                ' the assignment still happen.
                If Me._bSuppressDirty = False Then
                    RaiseEvent CaseChargeProbationConditionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCasecharge to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID"),
        Category("Database Fields"), Description("ID from tblCasecharge to which this record is related.")>
    Public Overridable Property CaseChargeID As Integer
        Get
            Return Me._CaseChargeID
        End Get

        Set(value As Integer)
            If Me._CaseChargeID <> value Then
                Me.ValueChanged("CaseChargeID", Me._CaseChargeID, value)
                Me._CaseChargeID = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CaseChargeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The code is looked up in tblLookup under the ProbationCondition group, according to the
    ''' column description. No such lookup is done in this setter.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="tblLookup.Code Where LookupGroup = 'ProbationCondition'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProbationConditionCode"),
        Category("Database Fields"), Description("tblLookup.Code Where LookupGroup = 'ProbationCondition'")>
    Public Overridable Property ProbationConditionCode As String
        Get
            Return Me._ProbationConditionCode
        End Get

        Set(value As String)
            ' VB string comparison treats Nothing as equal to an empty string. Assigning Nothing
            ' while the code is empty is therefore ignored. Assigning Nothing while a code is
            ' stored clears it to an empty string.
            If value Is Nothing Then value = String.Empty
            If Me._ProbationConditionCode <> value Then
                ' This limit matches MaxLength:=50 on the column attribute, so change both
                ' together.
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("ProbationConditionCode", Me._ProbationConditionCode, value)
                ' The length check above runs on the untrimmed value, so padding counts toward the
                ' 50 limit. ValueChanged is also handed the untrimmed value, while the field keeps
                ' the trimmed one. For example, with "ABC" stored, setting "ABC " passes the
                ' comparison, is reported as a change and raises the event, yet "ABC" is stored
                ' again.
                Me._ProbationConditionCode = value.Trim
                If Me._bSuppressDirty = False Then
                    RaiseEvent ProbationConditionCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Years, Months, Days and Hours are stored as given, with no range check and no carrying
    ''' between units. For example, 18 months stays Months = 18 and is not turned into 1 year and 6
    ''' months, and negative numbers are accepted.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of years that the probation condition lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Years"),
        Category("Database Fields"), Description("The amount of years that the probation condition lasts.")>
    Public Overridable Property Years As Integer
        Get
            Return Me._Years
        End Get

        Set(value As Integer)
            If Me._Years <> value Then
                Me.ValueChanged("Years", Me._Years, value)
                Me._Years = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent YearsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of months that the probation condition lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Months"),
        Category("Database Fields"), Description("The amount of months that the probation condition lasts.")>
    Public Overridable Property Months As Integer
        Get
            Return Me._Months
        End Get

        Set(value As Integer)
            If Me._Months <> value Then
                Me.ValueChanged("Months", Me._Months, value)
                Me._Months = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent MonthsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of days that the probation condition lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Days"),
        Category("Database Fields"), Description("The amount of days that the probation condition lasts.")>
    Public Overridable Property Days As Integer
        Get
            Return Me._Days
        End Get

        Set(value As Integer)
            If Me._Days <> value Then
                Me.ValueChanged("Days", Me._Days, value)
                Me._Days = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent DaysChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of hours that the probation condition lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Hours"),
        Category("Database Fields"), Description("The amount of hours that the probation condition lasts.")>
    Public Overridable Property Hours As Integer
        Get
            Return Me._Hours
        End Get

        Set(value As Integer)
            If Me._Hours <> value Then
                Me.ValueChanged("Hours", Me._Hours, value)
                Me._Hours = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent HoursChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The default strings on this and the other audit columns are written in database syntax, such
    ''' as ((0)) and (getdate()), not as VB values.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"),
        Category("Database Fields"), Description("Party ID that created this record.")>
    Public Overridable Property CreateByUserID As Integer
        Get
            Return Me._CreateByUserID
        End Get

        Set(value As Integer)
            If Me._CreateByUserID <> value Then
                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, value)
                Me._CreateByUserID = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"),
        Category("Database Fields"), Description("The date/time this record was created.")>
    Public Overridable Property CreateDate As Date
        Get
            Return Me._CreateDate
        End Get

        Set(value As Date)
            ' DateTime inequality compares ticks only and ignores Kind. The same instant set as
            ' local time and then as UTC time counts as unchanged, and no event is raised.
            If Me._CreateDate <> value Then
                Me.ValueChanged("CreateDate", Me._CreateDate, value)
                Me._CreateDate = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"),
        Category("Database Fields"), Description("Party ID that last modified this record.")>
    Public Overridable Property ModifyByUserID As Integer
        Get
            Return Me._ModifyByUserID
        End Get

        Set(value As Integer)
            If Me._ModifyByUserID <> value Then
                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, value)
                Me._ModifyByUserID = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"),
        Category("Database Fields"), Description("The last date/time this record was modified.")>
    Public Overridable Property ModifyDate As Date
        Get
            Return Me._ModifyDate
        End Get

        Set(value As Date)
            If Me._ModifyDate <> value Then
                Me.ValueChanged("ModifyDate", Me._ModifyDate, value)
                Me._ModifyDate = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseChargeRecommendation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeRecommendationID"),
        Category("Database Fields"), Description("ID from tblCaseChargeRecommendation to which this record is related.")>
    Public Overridable Property CaseChargeRecommendationID As Integer
        Get
            Return Me._CaseChargeRecommendationID
        End Get

        Set(value As Integer)
            If Me._CaseChargeRecommendationID <> value Then
                Me.ValueChanged("CaseChargeRecommendationID", Me._CaseChargeRecommendationID, value)
                Me._CaseChargeRecommendationID = value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CaseChargeRecommendationIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region "  Class Methods  "

    ''' <summary>
    ''' The base Dispose runs first, and then the private global reference is cleared. After
    ''' disposal, GlobalClass returns CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' This section should have a block for each class-level variable,
        ' that is a reference to an object.  Set the item to nothing so that its
        ' singleton/shared counter is decremented. 
        Me._GlobalClass = Nothing
    End Sub

#End Region

End Class
