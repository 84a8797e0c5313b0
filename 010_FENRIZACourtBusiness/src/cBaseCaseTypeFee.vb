Option Compare Binary
Imports System.Data.SqlClient
Imports System.Data.Common
Imports FENRIZA.SharedRemoting

''' <summary>
''' Contains default fees per case type that should be added to a case during case creation. - Individual Row Class for the tblCaseTypeFee Table
''' </summary>
''' <remarks>
''' tblCaseTypeFee Row - Contains default fees per case type that should be added to a case during case creation.
''' </remarks>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseTypeFee", "Contains default fees per case type that should be added to a case during case creation.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseTypeFee", CollectionClassName:="cCaseTypeFees", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
ComponentModel.Category("Foreign Parents"), ComponentModel.Description("Contains default fees per case type that should be added to a case during case creation. - Individual Row Class for the tblCaseTypeFee Table")> _
Public MustInherit Class cBaseCaseTypeFee
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Class Variables "
    ''' <summary>
    ''' These are in-memory starting values for a new item and are not taken from the DefaultValue
    ''' in the DBColumn attributes. For example, _Active starts False while the Active column
    ''' default is ((1)), and the dates start at DateTime.MinValue rather than getdate().
    ''' _AddToNewCase starting False does agree with its column default ((0)).
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _CaseTypeFeeID As Int32 = 0
    Protected _CaseTypeID As Int32 = 0
    Protected _FeeID As Int32 = 0
    Protected _AddToNewCase As Boolean = False
    Protected _ConditionalCompares As String = String.Empty
    Protected _Active As Boolean = False
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region

    ''' <summary>
    ''' Global Class for this item, or the shared Global Class if none was passed in.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Same fallback as the collection: a shared or Nothing global passed to the
            ' constructor is never stored, so GlobalsShared is returned.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " Constructors "
    ''' <summary>
    ''' Primary Constructor For class that takes the DataBase object and the Global Class as arguments.
    ''' </summary>
    ''' <param name="pDB">DataBase Object</param>
    ''' <param name="pGlobal">Global Class</param>
    ''' <remarks>Shouldn't be called directly, Create Through cGlobal!</remarks>
    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is not stored, so GlobalClass keeps following GlobalsShared for items
        ' created with it.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only for a non-shared, non-Nothing database; otherwise it is left as
        ' MyBase.New left it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last so it sees the database and global assigned above.
        Init()
    End Sub
    ''' <summary>
    ''' Warning Empty Constructor.  Always Pass in DBObject and Global Class
    ''' </summary>
    ''' <remarks>Do Not use this constructor!!!!</remarks>
    Public Sub New()
        ' With no arguments, _GlobalClass stays Nothing and GlobalClass resolves to GlobalsShared.
        Init()
    End Sub
#End Region

#Region " Base Overrides "
    ''' <summary>
    ''' Initilizes variables on creation of the class.
    ''' </summary>
    ''' <remarks>tblCaseTypeFee Has No Child Table!</remarks>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This is set after MyBase.Init so any value the base assigns is replaced; tblCaseTypeFee
        ' has no child table.
        _HasChildTable = False
    End Sub
#End Region

#Region " Parent Properties "
    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value>cCaseTypeFees</value>
    ''' <returns>collection of cCaseTypeFee</returns>
    ''' <remarks>collection of cCaseTypeFee</remarks>
    <ComponentModel.Browsable(False), ComponentModel.ListBindable(False), ComponentModel.Bindable(False), ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseTypeFees() As cCaseTypeFees
        Get
            Return Me.ParentCollection
        End Get
    End Property
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Object ID Synonym for the CaseTypeFeeID Database Field (PRIMARY KEY field) - tblCaseTypeFee is Auto-Number
    ''' </summary>
    ''' <value>Contained Value Returned</value>
    ''' <returns>Contained Value</returns>
    Public Overrides Property ID() As Integer
        Get
            ' ID and CaseTypeFeeID read the same field.
            Return _CaseTypeFeeID
        End Get
        Set(ByVal value As Integer)
            ' This writes the field directly. Unlike the CaseTypeFeeID setter, it skips
            ' ValueChanged and CaseTypeFeeIDChanged, so setting ID records no change and raises no
            ' event.
            _CaseTypeFeeID = value
        End Set
    End Property
#End Region

#Region " DB Properties "
#Region " Numeric Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "CaseTypeFeeID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseTypeFeeID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseTypeFeeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseTypeID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseTypeID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CaseTypeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "FeeID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""FeeID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event FeeIDChanged As EventHandler
#End Region
    ''' <summary>
    ''' Number value for the database field CaseTypeFeeID - Primary Key ID field for tblCaseTypeFee
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID field for tblCaseTypeFee", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeFeeID"), ComponentModel.Description("Primary Key ID field for tblCaseTypeFee"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseTypeFeeID() As Int32
        Get
            Return _CaseTypeFeeID
        End Get
        Set(Value As Int32)
            ' Assigning the current value returns here, with no ValueChanged call and no event.
            ' Every field setter below follows this same pattern.
            If _CaseTypeFeeID = Value Then Exit Property
            ' ValueChanged is called before the assignment so it receives the old and the new
            ' value, for example 0 and 15.
            ValueChanged("CaseTypeFeeID", _CaseTypeFeeID, Value)
            _CaseTypeFeeID = Value
            ' _bSuppressDirty only silences the event: the field still changes and ValueChanged
            ' still runs. The event fires after the assignment, so handlers read the new value.
            If Not _bSuppressDirty Then RaiseEvent CaseTypeFeeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Number value for the database field CaseTypeID - CaseTypeID from tblCaseType to link default fees to case type (filing type).
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID from tblCaseType to link default fees to case type (filing type).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), ComponentModel.Description("CaseTypeID from tblCaseType to link default fees to case type (filing type)."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseTypeID() As Int32
        Get
            Return _CaseTypeID
        End Get
        Set(Value As Int32)
            If _CaseTypeID = Value Then Exit Property
            ValueChanged("CaseTypeID", _CaseTypeID, Value)
            ' Only the key field is written. Nothing in this setter updates a ParentCaseType held
            ' by the collection.
            _CaseTypeID = Value
            If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Number value for the database field FeeID - FeeID from tblFee to link default fees to case type (filing type).
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeID from tblFee to link default fees to case type (filing type).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID"), ComponentModel.Description("FeeID from tblFee to link default fees to case type (filing type)."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property FeeID() As Int32
        Get
            Return _FeeID
        End Get
        Set(Value As Int32)
            If _FeeID = Value Then Exit Property
            ValueChanged("FeeID", _FeeID, Value)
            ' Only the key field is written. Nothing in this setter updates a ParentFee held by
            ' the collection.
            _FeeID = Value
            If Not _bSuppressDirty Then RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region " Boolean Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "AddToNewCase" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""AddToNewCase"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event AddToNewCaseChanged As EventHandler
#End Region
    ''' <summary>
    ''' Boolean value for the database field AddToNewCase - Indicates if the fee should be added during the case creation process.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the fee should be added during the case creation process.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AddToNewCase"), ComponentModel.Description("Indicates if the fee should be added during the case creation process."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property AddToNewCase() As Boolean
        Get
            Return _AddToNewCase
        End Get
        Set(Value As Boolean)
            If _AddToNewCase = Value Then Exit Property
            ValueChanged("AddToNewCase", _AddToNewCase, Value)
            _AddToNewCase = Value
            If Not _bSuppressDirty Then RaiseEvent AddToNewCaseChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region " String Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "ConditionalCompares" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ConditionalCompares"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ConditionalComparesChanged As EventHandler
#End Region
    ''' <summary>
    ''' String value for the database field ConditionalCompares - PTGFLEE code used to decide if this fee should be added to a new case.  The case object will be the object used in the PTGFLEE code.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="PTGFLEE code used to decide if this fee should be added to a new case.  The case object will be the object used in the PTGFLEE code.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares"), ComponentModel.Description("PTGFLEE code used to decide if this fee should be added to a new case.  The case object will be the object used in the PTGFLEE code."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ConditionalCompares() As String
        Get
            Return _ConditionalCompares
        End Get
        Set(Value As String)
            ' VB string = treats Nothing and "" as equal, so assigning Nothing over an empty value
            ' returns here. The check compares the untrimmed value, so assigning "abc " over a
            ' stored "abc" passes it.
            If _ConditionalCompares = Value Then Exit Property
            ' ValueChanged receives the untrimmed Value, so the change it records can differ from
            ' what is stored next.
            ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
            ' The value is stored trimmed: "  abc " is kept as "abc".
            _ConditionalCompares = If(Value, String.Empty).Trim
            ' In the "abc " over "abc" case the event still fires, even though the stored text is
            ' unchanged.
            If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region " Boolean Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "Active" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""Active"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ActiveChanged As EventHandler
#End Region
    ''' <summary>
    ''' Boolean value for the database field Active - Flag to indicate if this fee is active for this CaseType.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if this fee is active for this CaseType.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active"), ComponentModel.Description("Flag to indicate if this fee is active for this CaseType."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(Value As Boolean)
            If _Active = Value Then Exit Property
            ValueChanged("Active", _Active, Value)
            _Active = Value
            If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region " Numeric Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
#End Region
    ''' <summary>
    ''' Number value for the database field CreateByUserID - Party ID that created this record
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Description("Party ID that created this record"), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(Value As Int32)
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region " Date Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
#End Region
    ''' <summary>
    ''' Date value for the database field CreateDate - The date/time this record was created.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Description("The date/time this record was created."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(Value As DateTime)
            ' DateTime equality compares ticks only and ignores Kind. A value with the same ticks
            ' but a different Kind counts as unchanged and records nothing.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region " Numeric Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
#End Region
    ''' <summary>
    ''' Number value for the database field ModifyByUserID - Party ID that last modified this record.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Description("Party ID that last modified this record."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(Value As Int32)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region " Date Properites "
#Region " Event Definitions "

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region
    ''' <summary>
    ''' Date value for the database field ModifyDate - The last date/time this record was modified.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Description("The last date/time this record was modified."), ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(Value As DateTime)
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            ' As with CreateDate, only the ticks decide whether this counts as a change.
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#End Region

#Region " DeAllocation "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' This override clears only _GlobalClass and leaves the field values as they are.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
