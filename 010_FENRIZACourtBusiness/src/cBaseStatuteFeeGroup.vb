Imports System.Data.Common
Imports System.Data
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports CourtFunctions

''' <summary>
''' FeeGroups available by StatuteID and disposition. - Individual Row Class for the tblStatuteFeeGroup Table
''' </summary>
<Global.System.Serializable(), Global.System.ComponentModel.Category("Foreign Parents"), Global.System.ComponentModel.Description("FeeGroups available by StatuteID and disposition. - Individual Row Class for the tblStatuteFeeGroup Table"), Global.FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblStatuteFeeGroup", "FeeGroups available by StatuteID and disposition.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.ParentTable, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatuteFeeGroup", CollectionClassName:="cStatuteFeeGroups", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseStatuteFeeGroup : Inherits FENRIZABaseClassItem
#Region "Class Level Variables"
    ''' <summary>
    ''' Global object passed to the constructor, if any
    ''' </summary>
    ''' <remarks>Falls back to the shared global object through the GlobalClass property</remarks>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>StatuteFeeGroupID Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _StatuteFeeGroupID As Integer = 0
    ''' <summary>StatuteID Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _StatuteID As Integer = 0
    ''' <summary>FeeGroupID Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _FeeGroupID As Integer = 0
    ''' <summary>CourtActionTaken Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _CourtActionTaken As String = String.Empty
    ''' <summary>CreateByUserID Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>CreateDate Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _CreateDate As Date = Date.MinValue
    ''' <summary>ModifyByUserID Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>ModifyDate Field</summary>
    ''' <remarks>Default: Nothing</remarks>
    Protected _ModifyDate As Date = Date.MinValue

#End Region
#Region "Global Class"
    ''' <summary>
    ''' The Global object used by this instance, or the shared one if none was passed
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' This is checked on every read. Clearing _GlobalClass, as Dispose does, makes
            ' this property return the shared global rather than Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' GlobalsShared is returned whenever no distinct global was kept by the
                ' constructor.
                Return GlobalsShared
            End If
        End Get
    End Property
#End Region
#Region "Generated Constructors"
    ''' <summary>
    ''' Creates a cStatuteFeeGroup object and specifies any optional parameters available
    ''' </summary>
    ''' <param name="pDB">Database Connection to be Used by the cStatuteFeeGroup object [Database connection - default is the shared connection]</param>
    ''' <param name="pGlobal">Used to pass a unique Global WebSession object, otherwise will default to a the BMWSGlobal object if running on a web server or the BMGlobal object if running from the desktop</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The connection goes to the base constructor whatever its value. The check below only
        ' decides whether _DB_ is also assigned here.
        MyBase.New(pDB)
        ' A passed-in shared global is not stored, so _GlobalClass stays Nothing. Either way
        ' GlobalClass resolves to GlobalsShared, so both cases behave the same.
        If Not (pGlobal Is Nothing) AndAlso Not (pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
        ' The connection follows the same rule: a Nothing or shared pDB leaves _DB_ as the
        ' base constructor left it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last so it sees the stored global and connection. Because Init is
        ' overridable and is called from a constructor, a derived Init runs before the derived
        ' class's own field initializers and constructor body.
        Init()
    End Sub
    ''' <summary>
    ''' Creates a cStatuteFeeGroup object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' This path stores neither a global nor a connection, so GlobalClass returns the
        ' shared global.
        Init()
    End Sub
#End Region
#Region "ParentInit"
    ''' <summary>
    ''' This Procedure is called immediately following the constructor, any additional setup of class level variables can be done here
    ''' </summary>
    ''' <remarks>Marks the class as having no child table</remarks>
    Public Overrides Sub Init()
        ' The base setup runs first, so anything it assigns can be overridden below.
        MyBase.Init()

        ' Keep this line after MyBase.Init. A value set before that call could be replaced by
        ' the base.
        _HasChildTable = False
    End Sub
#End Region
#Region "Parent Collection Reference"
    ''' <summary>
    ''' Strongly Typed Parent Collection Object Reference
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <Global.System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentStatuteFeeGroups() As cStatuteFeeGroups
        Get
            ' CType returns Nothing when ParentCollection is Nothing and throws
            ' InvalidCastException when it holds any other collection type.
            Return CType(ParentCollection, cStatuteFeeGroups)
        End Get
    End Property
#End Region
#Region "PrimaryKeyID Property"
    ''' <summary>
    ''' The Primary Key ID Property (must be either short [Int16], int [Int32], or long [Int64] DataType)
    ''' </summary>
    ''' <remarks>This is an abstracted reference to the Primary Key of the table, StatuteFeeGroupID; the getter and setter use the internal storage field directly</remarks>
    Public Overrides Property ID() As Integer
        Get
            Return _StatuteFeeGroupID
        End Get
        Set(ByVal value As Integer)
            ' This writes the key field directly. Unlike the StatuteFeeGroupID setter, it does
            ' not call ValueChanged or raise StatuteFeeGroupIDChanged, so setting ID records
            ' no change.
            _StatuteFeeGroupID = value
        End Set
    End Property
#End Region
#Region "Changed Events"
    ''' <summary>
    ''' Event fired when the value in the "StatuteFeeGroupID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""StatuteFeeGroupID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event StatuteFeeGroupIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "StatuteID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""StatuteID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event StatuteIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "FeeGroupID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""FeeGroupID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event FeeGroupIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CourtActionTaken" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CourtActionTaken"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtActionTakenChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region
#Region "Database Field Properties"
    ''' <summary>
    ''' <para>Primary Key of tblStatuteFeeGroup (Int32) This is the primary key of the TableName table</para>
    ''' <para>Max Length of property: 4</para>
    ''' <para>Range: Primary Key</para>
    ''' </summary>
    ''' <remarks>Primary Key of tblStatuteFeeGroup</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key of tblStatuteFeeGroup", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteFeeGroupID"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("Primary Key of tblStatuteFeeGroup")> _
    Public Overridable Property StatuteFeeGroupID() As Integer
        Get
            Return _StatuteFeeGroupID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value does nothing: no change is recorded and no event
            ' fires. Every column property below uses the same guard.
            If Not (_StatuteFeeGroupID = Value) Then
                ' ValueChanged is called before the field is overwritten, so it receives the
                ' old and new values, for example 0 and then 17.
                ValueChanged("StatuteFeeGroupID", _StatuteFeeGroupID, Value)
                _StatuteFeeGroupID = Value
                ' _bSuppressDirty silences only the event. ValueChanged above has already run
                ' whether or not it is set.
                If Not _bSuppressDirty Then RaiseEvent StatuteFeeGroupIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' <para>StatuteID from tblStatute (Int32)</para>
    ''' <para>Max Length of property: 4</para>
    ''' <para>Range: )</para>
    ''' </summary>
    ''' <remarks>StatuteID from tblStatute</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="StatuteID"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("StatuteID from tblStatute")> _
    Public Overridable Property StatuteID() As Integer
        Get
            Return _StatuteID
        End Get
        Set(ByVal Value As Integer)
            If Not (_StatuteID = Value) Then
                ValueChanged("StatuteID", _StatuteID, Value)
                _StatuteID = Value
                If Not _bSuppressDirty Then RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' <para>FeeGroupID from tblFeeGroup (Int32)</para>
    ''' <para>Max Length of property: 4</para>
    ''' <para>Range: )</para>
    ''' </summary>
    ''' <remarks>FeeGroupID from tblFeeGroup</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeGroupID from tblFeeGroup", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeGroupID"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("FeeGroupID from tblFeeGroup")> _
    Public Overridable Property FeeGroupID() As Integer
        Get
            Return _FeeGroupID
        End Get
        Set(ByVal Value As Integer)
            If Not (_FeeGroupID = Value) Then
                ValueChanged("FeeGroupID", _FeeGroupID, Value)
                _FeeGroupID = Value
                If Not _bSuppressDirty Then RaiseEvent FeeGroupIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' <para>If adding fees at disposition, disposition that the fee group is applicable for. (String)</para>
    ''' <para>Max Length of property: 50</para>
    ''' <para>Range: 50 ASCII characters</para>
    ''' </summary>
    ''' <remarks>If adding fees at disposition, disposition that the fee group is applicable for.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If adding fees at disposition, disposition that the fee group is applicable fo" & _
            "r.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtActionTaken"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("If adding fees at disposition, disposition that the fee group is applicable for.")> _
    Public Overridable Property CourtActionTaken() As String
        Get
            Return _CourtActionTaken
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            ' The comparison uses the stored, trimmed text. Assigning "ABC " while "ABC" is
            ' stored passes this check, reports a change and stores "ABC" again.
            If Not (_CourtActionTaken = Value) Then
                ' The limit of 50 matches the varchar(50) column and is checked before
                ' trimming. For example, 48 characters plus 3 trailing spaces (51) throws,
                ' even though only 48 would be stored.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed value, while the field below keeps the
                ' trimmed one.
                ValueChanged("CourtActionTaken", _CourtActionTaken, Value)
                ' Trim removes only leading and trailing whitespace; spaces inside the text
                ' are kept.
                _CourtActionTaken = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CourtActionTakenChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' <para>Party ID that created this record. (Int32)</para>
    ''' <para>Max Length of property: 4</para>
    ''' <para>Range: )</para>
    ''' </summary>
    ''' <remarks>Party ID that created this record.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not (_CreateByUserID = Value) Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' <para>The date/time this record was created. (Date)</para>
    ''' <para>Max Length of property: 8</para>
    ''' <para>Range: )</para>
    ''' </summary>
    ''' <remarks>The date/time this record was created.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' The comparison includes the time part. The field starts at Date.MinValue, so the
            ' first real date always counts as a change.
            If Not (_CreateDate = Value) Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' <para>Party ID that last modified this record. (Int32)</para>
    ''' <para>Max Length of property: 4</para>
    ''' <para>Range: )</para>
    ''' </summary>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not (_ModifyByUserID = Value) Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' <para>The last date/time this record was modified. (Date)</para>
    ''' <para>Max Length of property: 8</para>
    ''' <para>Range: )</para>
    ''' </summary>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Global.System.ComponentModel.Category("Database Fields"), Global.System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If Not (_ModifyDate = Value) Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region
#Region "Method Branches"
#Region "IDisposable Support"
    ''' <summary>
    ''' Destroy the object when garbage collection is run
    ''' - Can be called manually by setting the object to Nothing: Dim x as New cStatuteFeeGroup : x = Nothing
    ''' - Should always be called directly or indirectly from any overriding class Dispose procedure
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, while _GlobalClass is still set.
        MyBase.Dispose(disposing)
        ' After this, GlobalClass falls back to the shared global instead of returning
        ' Nothing.
        _GlobalClass = Nothing
    End Sub
#End Region
#End Region
End Class
