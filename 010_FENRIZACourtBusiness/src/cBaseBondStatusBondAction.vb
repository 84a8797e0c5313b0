Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary> Holds data about what status a bond moves to when an action is performed on the bond - Individual Row Class for the tblBondStatusBondAction Table </summary>
<Serializable > _
<FENRIZATableInfo("tblBondStatusBondAction","Holds data about what status a bond moves to when an action is performed on the bond", ExcludeAudit:=False, ExcludeModify:=False,
              SingleClassName:="cBondStatusBondAction", CollectionClassName:="cBondStatusBondActions", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Holds data about what status a bond moves to when an action is performed on the bond - Individual Row Class for the tblBondStatusBondAction Table")> _
Public MustInherit Class cBaseBondStatusBondAction
Inherits FENRIZABaseClassItem

    #Region "Class Level Variables"
        ''' <summary>
        ''' Nothing here means GlobalClass falls back to CourtDataLayer.GlobalsShared. The
        ''' constructor never stores the shared instance in this field, so only a distinct global
        ''' object is held per row.
        ''' </summary>
        Protected _GlobalClass As cGlobal= nothing
        ''' <summary>
        ''' Zero marks a row that has no key yet.
        ''' </summary>
        Protected _BondStatusBondActionID As Int32 = 0
        Protected _BondTypeBondStatusID As Int32 = 0
        Protected _BondActionID As Int32 = 0
        ''' <summary>
        ''' False by default, so the forward action is not allowed until this flag is set.
        ''' </summary>
        Protected _AllowAction As Boolean= false
        ''' <summary>
        ''' Zero until set; this is the status a bond takes when the action is performed.
        ''' </summary>
        Protected _ResultBondStatusID As Int32 = 0
        ''' <summary>
        ''' False by default, so undoing the action is not allowed until this flag is set.
        ''' </summary>
        Protected _AllowUndoAction As Boolean= false
        ''' <summary>
        ''' Zero until set; this is the status a bond takes when the action is undone.
        ''' </summary>
        Protected _ResultUndoBondStatusID As Int32 = 0
        Protected _CreateByUserID As Int32 = 0
        ''' <summary>
        ''' Date.MinValue marks a date that has not been set. It lies below the range of the SQL
        ''' Server datetime type used by this column.
        ''' </summary>
        Protected _CreateDate As DateTime= Date.MinValue
        Protected _ModifyByUserID As Int32 = 0
        ''' <summary>
        ''' Date.MinValue marks a modify date that has not been set, in the same way as CreateDate.
        ''' </summary>
        Protected _ModifyDate As DateTime= Date.MinValue
        
    #End Region

    #Region "Constructor(s) & Init"

    ''' <summary> Default Constructor</summary>
    Public Sub New(byval pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' The base constructor receives pDB as given. _DB_ is then set only when pDB is neither
        ' Nothing nor the shared database.
        MyBase.New(pDB)

        '************************************************************************************
        'NOTE: DO NOT GET OTHER CLASS INSTANCES HERE, AS THIS CAN LEAD TO A LOOPING CONDITION
        'NOTE: DO NOT GET OTHER CLASS INSTANCES HERE, AS THIS CAN LEAD TO A LOOPING CONDITION
        'NOTE: DO NOT GET OTHER CLASS INSTANCES HERE, AS THIS CAN LEAD TO A LOOPING CONDITION
        '************************************************************************************

        'Set the global class propert
        If pGlobal IsNot Nothing AndAlso  pGlobal IsNot CourtDataLayer.GlobalsShared  Then _GlobalClass = pGlobal

        'assuming it is passed in, set the database
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs after the global class and database have been chosen. It leaves both of them
        ' unchanged and sets _HasChildTable to False.
        Call Init()

    End Sub

    ''' <summary> Empty Constructor </summary>
    Public Sub New()

        ' With no database and no global class given, GlobalClass returns
        ' CourtDataLayer.GlobalsShared for this object.
        MyBase.New()
        ' Init is called here too, so both constructors leave _HasChildTable False.
        Init()

    End Sub

    ''' <summary> Can be called from a constructor or when you want to clear the object </summary>
    Public Overrides Sub Init()

        ' Only base state and _HasChildTable are reset by Init; the field values declared in this
        ' class keep their current values.
        MyBase.Init()

        ' This is set after MyBase.Init, so it overrides whatever the base class sets and marks
        ' this row type as having no child table.
        _HasChildTable = False

    End Sub

    #End Region

    #Region "Parent Collections"

    ''' <summary>Parent Type Collection, if Available</summary>
    <System.ComponentModel.Bindable( False)> _
    <System.ComponentModel.ListBindable( False)> _
    <System.ComponentModel.Browsable( False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentBondStatusBondActions() As cBondStatusBondActions
        Get
            ' CType returns Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when the parent collection is of another type.
            Return CType(ParentCollection, cBondStatusBondActions)
        End Get
    End Property

    #End Region


    #Region "Properties"

    ''' <summary> The global class for this object, or the shared global class if none was set </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Only a global class passed to the constructor is returned here; otherwise each call
            ' reads the shared globals at that moment.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>  unique identifier for table </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID and BondStatusBondActionID read the same field, so either one gives the primary
            ' key.
            Return _BondStatusBondActionID
        End Get
        Set(ByVal Value As Integer)
            ' This setter writes the key field directly, without calling ValueChanged or raising
            ' BondStatusBondActionIDChanged. The BondStatusBondActionID property writes the same
            ' field and does both.
            _BondStatusBondActionID = Value
        End Set
    End Property

    #End Region

    #Region "Events"

    ''' <summary> Event fired when the value in the "BondStatusBondActionID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""BondStatusBondActionID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event BondStatusBondActionIDChanged As EventHandler

    ''' <summary> Event fired when the value in the "BondTypeBondStatusID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""BondTypeBondStatusID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event BondTypeBondStatusIDChanged As EventHandler

    ''' <summary> Event fired when the value in the "BondActionID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""BondActionID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event BondActionIDChanged As EventHandler

    ''' <summary> Event fired when the value in the "AllowAction" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""AllowAction"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event AllowActionChanged As EventHandler

    ''' <summary> Event fired when the value in the "ResultBondStatusID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ResultBondStatusID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ResultBondStatusIDChanged As EventHandler

    ''' <summary> Event fired when the value in the "AllowUndoAction" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""AllowUndoAction"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event AllowUndoActionChanged As EventHandler

    ''' <summary> Event fired when the value in the "ResultUndoBondStatusID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ResultUndoBondStatusID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ResultUndoBondStatusIDChanged As EventHandler

    ''' <summary> Event fired when the value in the "CreateByUserID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary> Event fired when the value in the "CreateDate" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary> Event fired when the value in the "ModifyByUserID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary> Event fired when the value in the "ModifyDate" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler


#End Region

#Region "Database Fields"


    ''' <summary>Primary key/identity field for tblBondStatusBondAction.</summary>
    <DBColumn(false, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblBondStatusBondAction.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="BondStatusBondActionID" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Primary key/identity field for tblBondStatusBondAction.")> _
    public Overridable Property BondStatusBondActionID As Int32
        Get
            Return _BondStatusBondActionID
        End Get
        Set(Value As Int32)
            ' Assigning the value the field already holds leaves at once, so ValueChanged is not
            ' called and no event is raised. For example, setting 5 when the field is 5 records no
            ' change.
            If _BondStatusBondActionID = Value Then Exit Property
            ' ValueChanged runs before the assignment on the next line, so it still sees the old
            ' value in the field; swapping these two lines would pass the new value as both old
            ' and new.
            ValueChanged("BondStatusBondActionID",_BondStatusBondActionID,value)
            _BondStatusBondActionID = Value
            ' When _bSuppressDirty is set, only the change event is silenced; ValueChanged above
            ' has already run. Every setter below follows this same order and rule.
            If Not _bSuppressDirty Then RaiseEvent BondStatusBondActionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>ID from tblBondTypeBondStatus to which this record is related.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblBondTypeBondStatus to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="BondTypeBondStatusID" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID from tblBondTypeBondStatus to which this record is related.")> _
    public Overridable Property BondTypeBondStatusID As Int32
        Get
            Return _BondTypeBondStatusID
        End Get
        Set(Value As Int32)
            ' Changing the parent BondTypeBondStatusID raises its own event, separate from
            ' BondActionIDChanged.
            If _BondTypeBondStatusID = Value Then Exit Property
            ValueChanged("BondTypeBondStatusID",_BondTypeBondStatusID,value)
            _BondTypeBondStatusID = Value
            If Not _bSuppressDirty Then RaiseEvent BondTypeBondStatusIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>ID from tblBondAction.  This action may be performed on the corresponding casebond.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblBondAction.  This action may be performed on the corresponding casebond.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="BondActionID" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID from tblBondAction.  This action may be performed on the corresponding casebond.")> _
    public Overridable Property BondActionID As Int32
        Get
            Return _BondActionID
        End Get
        Set(Value As Int32)
            If _BondActionID = Value Then Exit Property
            ValueChanged("BondActionID",_BondActionID,value)
            _BondActionID = Value
            If Not _bSuppressDirty Then RaiseEvent BondActionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>Flag to indicate whether or not the 'forward' action is allowed.</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the 'forward' action is allowed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=false, ColumnName:="AllowAction" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not the 'forward' action is allowed.")> _
    public Overridable Property AllowAction As Boolean
        Get
            Return _AllowAction
        End Get
        Set(Value As Boolean)
            ' Booleans compare by value, so setting False on a False flag raises nothing.
            If _AllowAction = Value Then Exit Property
            ValueChanged("AllowAction",_AllowAction,value)
            _AllowAction = Value
            If Not _bSuppressDirty Then RaiseEvent AllowActionChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>The resulting BondStatusID when this action is performed on a casebond.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The resulting BondStatusID when this action is performed on a casebond.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="ResultBondStatusID" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The resulting BondStatusID when this action is performed on a casebond.")> _
    public Overridable Property ResultBondStatusID As Int32
        Get
            Return _ResultBondStatusID
        End Get
        Set(Value As Int32)
            ' A result status of zero is stored like any other value; this setter checks only for
            ' equality.
            If _ResultBondStatusID = Value Then Exit Property
            ValueChanged("ResultBondStatusID",_ResultBondStatusID,value)
            _ResultBondStatusID = Value
            If Not _bSuppressDirty Then RaiseEvent ResultBondStatusIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>Flag to indicate whether or not the undo action is allowed.</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the undo action is allowed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=false, ColumnName:="AllowUndoAction" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not the undo action is allowed.")> _
    public Overridable Property AllowUndoAction As Boolean
        Get
            Return _AllowUndoAction
        End Get
        Set(Value As Boolean)
            ' Turning the undo flag on or off goes through the same change path as AllowAction.
            If _AllowUndoAction = Value Then Exit Property
            ValueChanged("AllowUndoAction",_AllowUndoAction,value)
            _AllowUndoAction = Value
            If Not _bSuppressDirty Then RaiseEvent AllowUndoActionChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>Resulting BondStatusID when the undo action is performed on a casebond.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Resulting BondStatusID when the undo action is performed on a casebond.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="ResultUndoBondStatusID" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Resulting BondStatusID when the undo action is performed on a casebond.")> _
    public Overridable Property ResultUndoBondStatusID As Int32
        Get
            Return _ResultUndoBondStatusID
        End Get
        Set(Value As Int32)
            If _ResultUndoBondStatusID = Value Then Exit Property
            ValueChanged("ResultUndoBondStatusID",_ResultUndoBondStatusID,value)
            _ResultUndoBondStatusID = Value
            If Not _bSuppressDirty Then RaiseEvent ResultUndoBondStatusIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>Party ID that created this record.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="CreateByUserID" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    public Overridable Property CreateByUserID As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(Value As Int32)
            ' The column default of zero applies only in the database; this setter records zero
            ' like any other value.
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID",_CreateByUserID,value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>The date/time this record was created.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=false, ColumnName:="CreateDate" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    public Overridable Property CreateDate As DateTime
        Get
            Return _CreateDate
        End Get
        Set(Value As DateTime)
            ' DateTime equality compares ticks only and ignores Kind. So the same instant given as
            ' Local instead of Unspecified counts as equal, and nothing is recorded.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate",_CreateDate,value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>Party ID that last modified this record.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="ModifyByUserID" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    public Overridable Property ModifyByUserID As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(Value As Int32)
            ' This setter goes through the same equality check and change recording as
            ' CreateByUserID.
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID",_ModifyByUserID,value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>The last date/time this record was modified.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=false, ColumnName:="ModifyDate" )> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    public Overridable Property ModifyDate As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(Value As DateTime)
            ' The same tick comparison as CreateDate applies, so a value differing only in Kind is
            ' not recorded.
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate",_ModifyDate,value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property


#End Region

#Region "Support for FENRIZABaseClass Interface"

    ''' <summary>Dispose of this object.</summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        'Call the base classes dispose process
        Call MyBase.Dispose(disposing)

        'Call this classes specific Dispose() process.

        _GlobalClass = Nothing

    End Sub

#End Region

End Class  'cBaseBondStatusBondAction
