Imports System
Imports System.Data
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting


''' <summary>
''' (tblCaseComplianceRequiredAmount table has no MS_Description Extended Property) - Individual Row Class for the tblCaseComplianceRequiredAmount Table
''' </summary>
''' <remarks>tblCaseComplianceRequiredAmount table has no MS_Description Extended Property</remarks>
<System.Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseComplianceRequiredAmount", "(tblCaseComplianceRequiredAmount table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Foreign, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseComplianceRequiredAmount", CollectionClassName:="cCaseComplianceRequiredAmounts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblCaseComplianceRequiredAmount table has no MS_Description Extended Property) - Individual Row Class for the tblCaseComplianceRequiredAmount Table")> _
Public MustInherit Class cBaseCaseComplianceRequiredAmount
	Inherits FENRIZABaseClassItem

#Region "GlobalClass Property needed for Lazy Initialization from within the Of DB collection"
	''' <summary>
	''' Holds only an instance-specific cGlobal. Nothing means the shared one is used, and
	''' GlobalClass resolves that on every read.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The fallback is not cached, so a record without its own cGlobal returns whatever
			' CourtDataLayer.GlobalsShared holds at the moment of each read.
			If (Not (_GlobalClass Is Nothing)) Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property
#End Region

	'--Define Local Variables
	Protected _CaseComplianceRequiredAmountID As Integer = 0
	Protected _CaseComplianceID As Integer = 0
	''' <summary>
	''' Until assigned, dates hold Date.MinValue, numbers 0 and the comment an empty string. The
	''' setters compare against these defaults, so assigning a default value to a new record records
	''' no change and raises no event.
	''' </summary>
	Protected _ReceivedDate As Date = Date.MinValue
	Protected _ReceivedAmount As Decimal = 0
	Protected _StartDate As Date = Date.MinValue
	Protected _EndDate As Date = Date.MinValue
	Protected _Comment As String = String.Empty
	''' <summary>
	''' The 0 default matches the column default ((0)) declared for both user-ID columns.
	''' </summary>
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue

#Region "Constructors"

	''' <summary>
	'''  for internal FENRIZA use only.  Used when creating collection items.
	''' </summary>
	''' <param name="pDB"></param>
	''' <param name="pGlobal"></param>
    ''' <remarks>Special Constructor - for internal FENRIZA use only.  Used when creating collection items.</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' pGlobal is kept only when it is non-Nothing and a distinct instance from the shared one.
        ' Passing the shared instance leaves _GlobalClass as Nothing, so GlobalClass keeps
        ' resolving through its fallback.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Likewise, _DB_ is overwritten only for a non-Nothing database other than
        ' CourtDataLayer.DataBaseShared. MyBase.New(pDB) above runs first in every case.
        If (Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso Not (pDB Is Nothing)) Then _DB_ = pDB

        ' Init runs after the instance-specific cGlobal and database are stored, so MyBase.Init,
        ' reached through Init, runs with them already in place.
        Init()

    End Sub

    ''' <summary>
    ''' Normal constructor.  
    ''' </summary>
    Public Sub New()

        ' This constructor sets neither _GlobalClass nor _DB_, so GlobalClass returns the shared
        ' instance for such records.
        Init()

    End Sub

	''' <summary>
	''' Called from the normal New() constructor or when clearing an object.  Sets all fields to thier default values.
	''' </summary>
	''' <remarks></remarks>
    Public Overrides Sub Init()

        MyBase.Init()
        ' This flag is set after MyBase.Init, so the base reset cannot overwrite it. This override
        ' resets none of the fields declared in this class; only MyBase.Init and this flag run.
        _HasChildTable = False

    End Sub

#End Region

	''' <summary>
    ''' Explicit Parent collection class object (cCaseComplianceRequiredAmounts) - in the event more than 1 Parent exists OR you named the Parent Property Differently than the Parent Class Name.
	''' </summary>
	''' <value>Typed Parent Class</value>
	''' <returns>Typed Parent Class</returns>
	''' <remarks>Normally you would just use the generic ParentCollection property in the base class, but if you have multiple parents or named the parent property differently, this is handled via this property.  Be sure to hide this property using attributes on any inherited classes  _
	'''<br><b>Attributes: </b><I>&lt;Browsable(False), _
	'''Bindable(False), _
	'''ListBindable(False), _
	'''Description(&quot;Parent Type Collection, if Available&quot;)&gt; _
	'''</I></br></remarks>
	<Bindable(False), _
	ListBindable(False), _
	Browsable(False), _
	Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseComplianceRequiredAmounts() As cCaseComplianceRequiredAmounts
		Get
			' DirectCast throws InvalidCastException when ParentCollection is some other
			' collection type. Nothing passes through as Nothing.
			Return DirectCast(ParentCollection, cCaseComplianceRequiredAmounts)
		End Get
	End Property

	''' <summary>
	''' Common way to get just the ID value for this particular table class.
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Overrides Property ID() As Integer
		Get
			' ID reads and writes the same field as CaseComplianceRequiredAmountID. Its setter
			' assigns the field directly, so setting ID calls no ValueChanged and raises no
			' CaseComplianceRequiredAmountIDChanged event.
			Return _CaseComplianceRequiredAmountID
		End Get
		Set(ByVal Value As Integer)
			_CaseComplianceRequiredAmountID = Value
		End Set
	End Property

#Region "Field Change Events"
    ''' <summary>
    ''' Event fired when the value in the "CaseComplianceRequiredAmountID" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "CaseComplianceRequiredAmountID" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;CaseComplianceRequiredAmountID&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CaseComplianceRequiredAmountID"" property changes.")> _
    Public Event CaseComplianceRequiredAmountIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseComplianceID" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "CaseComplianceID" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;CaseComplianceID&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CaseComplianceID"" property changes.")> _
    Public Event CaseComplianceIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ReceivedDate" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "ReceivedDate" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;ReceivedDate&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""ReceivedDate"" property changes.")> _
    Public Event ReceivedDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ReceivedAmount" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "ReceivedAmount" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;ReceivedAmount&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""ReceivedAmount"" property changes.")> _
    Public Event ReceivedAmountChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "StartDate" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "StartDate" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;StartDate&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""StartDate"" property changes.")> _
    Public Event StartDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "EndDate" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "EndDate" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;EndDate&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""EndDate"" property changes.")> _
    Public Event EndDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Comment" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "Comment" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;Comment&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""Comment"" property changes.")> _
    Public Event CommentChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "CreateByUserID" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;CreateByUserID&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "CreateDate" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;CreateDate&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "ModifyByUserID" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;ModifyByUserID&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks>Event fired when the value in "ModifyDate" property changes.  _
    '''<br><b>Attributes: </b><I>&lt;Category(&quot;Field Change Events&quot;), _
    '''Description(&quot;Event fired when the value in the &quot;&quot;ModifyDate&quot;&quot; property changes.&quot;)&gt; _
    '''</I></br></remarks>
    <Category("Field Change Events"), _
    Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#Region "tblCaseComplianceRequiredAmount Table Specific Fields Properties"

    ''' <summary>
    ''' Primary key/identity field for tblCaseComplianceRequiredAmount.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>Primary key/identity field for tblCaseComplianceRequiredAmount (db type=int)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](False, DbType.Int32, PrimaryKey:=True, _
    '''Description:=&quot;Primary key/identity field for tblCaseComplianceRequiredAmount.&quot;, MaxLength:=4, DefaultValue:=&quot;&quot;, _
    '''NativeType:=&quot;int&quot;, OBTS:=False, ColumnName:=&quot;CaseComplianceRequiredAmountID&quot;), _
    '''Category(&quot;Database Fields&quot;), _
    '''Description(&quot;Primary key/identity field for tblCaseComplianceRequiredAmount.&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseComplianceRequiredAmount.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseComplianceRequiredAmountID")> _
    <Category("Database Fields"), _
    Description("Primary key/identity field for tblCaseComplianceRequiredAmount.")> _
    Public Overridable Property CaseComplianceRequiredAmountID() As Integer
        Get
            Return _CaseComplianceRequiredAmountID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value returns early, so neither ValueChanged nor the event fires.
            ' Re-assigning the current value has no side effects.
            If _CaseComplianceRequiredAmountID <> Value Then
                ' ValueChanged runs before the field is assigned, so it gets the old value from
                ' the field and the new one from the argument. Swapping this line with the
                ' assignment below would pass the new value as both old and new. All field setters
                ' in this class follow this order.
                ValueChanged("CaseComplianceRequiredAmountID", _CaseComplianceRequiredAmountID, Value)
                _CaseComplianceRequiredAmountID = Value
                ' _bSuppressDirty silences only the typed change event. ValueChanged above has
                ' already been called either way, so suppression does not keep the change from
                ' being passed to it.
                If Not _bSuppressDirty Then
                    ' The event is raised after the assignment, so handlers that read the property
                    ' see the new value.
                    RaiseEvent CaseComplianceRequiredAmountIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblCasecompliance to which this record is related.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>ID from tblCasecompliance to which this record is related (db type=int)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.Int32, PrimaryKey:=False, _
    '''Description:=&quot;ID from tblCasecompliance to which this record is related.&quot;, MaxLength:=4, DefaultValue:=&quot;&quot;, _
    '''NativeType:=&quot;int&quot;, OBTS:=False, ColumnName:=&quot;CaseComplianceID&quot;), _
    '''Category(&quot;Database Fields&quot;), _
    '''Description(&quot;ID from tblCasecompliance to which this record is related.&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCasecompliance to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseComplianceID")> _
    <Category("Database Fields"), _
    Description("ID from tblCasecompliance to which this record is related.")> _
    Public Overridable Property CaseComplianceID() As Integer
        Get
            Return _CaseComplianceID
        End Get
        Set(ByVal Value As Integer)
            If _CaseComplianceID <> Value Then
                ValueChanged("CaseComplianceID", _CaseComplianceID, Value)
                _CaseComplianceID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseComplianceIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date the amount was received
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    ''' <remarks>Date the amount was received (db type=datetime)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.DateTime, PrimaryKey:=False, _
    '''Description:=&quot;Date the amount was received&quot;, MaxLength:=8, DefaultValue:=&quot;&quot;, NativeType:=&quot;datetime&quot;, _
    '''OBTS:=False, ColumnName:=&quot;ReceivedDate&quot;), _
    '''Category(&quot;Database Fields&quot;), _
    '''Description(&quot;Date the amount was received&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the amount was received", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReceivedDate")> _
    <Category("Database Fields"), _
    Description("Date the amount was received")> _
    Public Overridable Property ReceivedDate() As Date
        Get
            Return _ReceivedDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares ticks only. A value with the same ticks but a different
            ' DateTimeKind counts as unchanged, and the stored Kind is kept. The same holds for
            ' every Date property here.
            If Not _ReceivedDate = Value Then
                ValueChanged("ReceivedDate", _ReceivedDate, Value)
                _ReceivedDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ReceivedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' the amount received
    ''' </summary>
    ''' <value>Decimal</value>
    ''' <returns>Decimal</returns>
    ''' <remarks>the amount received (db type=decimal)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.Decimal, PrimaryKey:=False, _
    '''Description:=&quot;the amount received&quot;, MaxLength:=9, DefaultValue:=&quot;&quot;, NativeType:=&quot;decimal&quot;, _
    '''OBTS:=False, ColumnName:=&quot;ReceivedAmount&quot;), _
    '''Category(&quot;Database Fields&quot;), _
    '''Description(&quot;the amount received&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="the amount received", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="ReceivedAmount")> _
    <Category("Database Fields"), _
    Description("the amount received")> _
    Public Overridable Property ReceivedAmount() As Decimal
        Get
            Return _ReceivedAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so 1.0 and 1.00 compare equal. Assigning 1.00 over a
            ' stored 1.0 keeps 1.0, with its original scale, and fires no event.
            If Not _ReceivedAmount = Value Then
                ValueChanged("ReceivedAmount", _ReceivedAmount, Value)
                _ReceivedAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ReceivedAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Start date of the date range when the received amount was produced
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    ''' <remarks>Start date of the date range when the received amount was produced (db type=datetime)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.DateTime, PrimaryKey:=False, _
    '''Description:=&quot;Start date of the date range when the received amount was produced&quot;, MaxLength:=8, _
    '''DefaultValue:=&quot;&quot;, NativeType:=&quot;datetime&quot;, OBTS:=False, ColumnName:=&quot;StartDate&quot;), _
    '''Category(&quot;Database Fields&quot;), _
    '''Description(&quot;Start date of the date range when the received amount was produced&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Start date of the date range when the received amount was produced", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDate")> _
    <Category("Database Fields"), _
    Description("Start date of the date range when the received amount was produced")> _
    Public Overridable Property StartDate() As Date
        Get
            Return _StartDate
        End Get
        Set(ByVal Value As Date)
            If Not _StartDate = Value Then
                ValueChanged("StartDate", _StartDate, Value)
                _StartDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent StartDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' End date of the date range when the received amount was produced
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    ''' <remarks>End date of the date range when the received amount was produced (db type=datetime)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.DateTime, PrimaryKey:=False, _
    '''Description:=&quot;End date of the date range when the received amount was produced&quot;, MaxLength:=8, _
    '''DefaultValue:=&quot;&quot;, NativeType:=&quot;datetime&quot;, OBTS:=False, ColumnName:=&quot;EndDate&quot;), _
    '''Category(&quot;Database Fields&quot;), _
    '''Description(&quot;End date of the date range when the received amount was produced&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="End date of the date range when the received amount was produced", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDate")> _
    <Category("Database Fields"), _
    Description("End date of the date range when the received amount was produced")> _
    Public Overridable Property EndDate() As Date
        Get
            Return _EndDate
        End Get
        Set(ByVal Value As Date)
            ' No ordering between StartDate and EndDate is checked here; any pair of dates is
            ' stored as given.
            If Not _EndDate = Value Then
                ValueChanged("EndDate", _EndDate, Value)
                _EndDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent EndDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' notes
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks>notes (db type=varchar)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.AnsiString, PrimaryKey:=False, Description:=&quot;notes&quot;, MaxLength:=-1, _
    '''DefaultValue:=&quot;&quot;, NativeType:=&quot;varchar&quot;, OBTS:=False, ColumnName:=&quot;Comment&quot;), Category(&quot;Database Fields&quot;), _
    '''Description(&quot;notes&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="notes", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment")> _
    <Category("Database Fields"), _
    Description("notes")> _
    Public Overridable Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to an empty string. Assigning Nothing
            ' while the comment is empty is therefore a no-op: no ValueChanged and no event.
            If _Comment <> Value Then
                ValueChanged("Comment", _Comment, Value)
                ' Trimming happens after the comparison and after ValueChanged, so ValueChanged
                ' gets the untrimmed value while the field keeps the trimmed one. Setting " abc "
                ' over a stored "abc" counts as a change and raises CommentChanged, even though
                ' the stored text ends up the same.
                If Value IsNot Nothing Then _Comment = Value.Trim Else _Comment = String.Empty
                If Not _bSuppressDirty Then
                    RaiseEvent CommentChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>Party ID that created this record (db type=int)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.Int32, PrimaryKey:=False, Description:=&quot;Party ID that created this record.&quot;, _
    '''MaxLength:=4, DefaultValue:=&quot;((0))&quot;, NativeType:=&quot;int&quot;, OBTS:=False, ColumnName:=&quot;CreateByUserID&quot;), _
    '''Category(&quot;Database Fields&quot;), Description(&quot;Party ID that created this record.&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), _
    Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    ''' <remarks>The date/time this record was created (db type=datetime)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.DateTime, PrimaryKey:=False, Description:=&quot;The date/time this record was created.&quot;, _
    '''MaxLength:=8, DefaultValue:=&quot;(getdate())&quot;, NativeType:=&quot;datetime&quot;, OBTS:=False, ColumnName:=&quot;CreateDate&quot;), _
    '''Category(&quot;Database Fields&quot;), Description(&quot;The date/time this record was created.&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields"), _
    Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If Not _CreateDate = Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>Party ID that last modified this record (db type=int)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.Int32, PrimaryKey:=False, Description:=&quot;Party ID that last modified this record.&quot;, _
    '''MaxLength:=4, DefaultValue:=&quot;((0))&quot;, NativeType:=&quot;int&quot;, OBTS:=False, ColumnName:=&quot;ModifyByUserID&quot;), _
    '''Category(&quot;Database Fields&quot;), Description(&quot;Party ID that last modified this record.&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), _
    Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    ''' <remarks>The last date/time this record was modified (db type=datetime)  _
    '''<br><b>Attributes: </b><I>&lt;[DBColumn](True, DbType.DateTime, PrimaryKey:=False, Description:=&quot;The last date/time this record was modified.&quot;, _
    '''MaxLength:=8, DefaultValue:=&quot;(getdate())&quot;, NativeType:=&quot;datetime&quot;, OBTS:=False, ColumnName:=&quot;ModifyDate&quot;), _
    '''Category(&quot;Database Fields&quot;), Description(&quot;The last date/time this record was modified.&quot;)&gt; _
    '''</I></br></remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields"), _
    Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If Not _ModifyDate = Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' _GlobalClass is cleared only after the base dispose, so MyBase.Dispose can still reach
        ' the instance-specific cGlobal through GlobalClass. Afterwards GlobalClass falls back to
        ' the shared instance.
        _GlobalClass = Nothing
    End Sub

End Class
