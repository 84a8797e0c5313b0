''' <summary>
''' Stores waive reasons and data concerning them.
''' Inherits from FENRIZABaseClassItem.
''' </summary>
''' <remarks></remarks>
<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblWaiveReason", "Stores waive reasons and data concerning them.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.NotSet, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.BothIndividualAndCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cWaiveReason", CollectionClassName:="cWaiveReasons", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("Stores waive reasons and data concerning them. - Individual Row Class for the tblWaiveReason Table")> _
Public MustInherit Class cBaseWaiveReason
    Inherits SharedRemoting.FENRIZABaseClassItem

#Region "Class Specific Code"
    ''' <summary>
    ''' Holds a global object only when the constructor received one that is not GlobalsShared. It
    ''' stays Nothing otherwise, and the GlobalClass getter then falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Nothing here covers three cases: no global was passed, the shared global was passed,
            ' or Dispose has cleared the field. In each case callers get GlobalsShared rather than
            ' Nothing.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Instantiates the class
    ''' </summary>
    ''' <param name="pDB">reference to the database class</param>
    ''' <param name="pGlobal">reference to the global class</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor runs first with pDB, so the assignments below replace whatever the
        ' base left in place.
        MyBase.new(pDB)

        ' Example: if pGlobal is GlobalsShared, the field stays Nothing. GlobalClass still returns
        ' GlobalsShared, so the result is the same without keeping a second reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is only overwritten for a database that is both non-Nothing and different from
        ' DataBaseShared. Passing Nothing or the shared database keeps whatever the base
        ' constructor set.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both references are assigned, so Init overrides can read _DB_ and
        ' GlobalClass. Because it is an overridable call from a constructor, a derived override
        ' runs before the derived constructor body.
        Init()
    End Sub 'New

    ''' <summary>
    ''' This constructor should NOT be used directly on classes that inherit from cBaseTable, both New() and New(_DB_,_GlobalClass) should be exlcuded
    ''' if you need access to _DB_ or GlobalClass, from a class inheriting from this one, use the other constructor
    ''' </summary>
    Public Sub New()
        ' This path never assigns _GlobalClass or _DB_, so GlobalClass resolves to GlobalsShared
        ' and the database is whatever the parameterless base constructor sets.
        MyBase.new()
        Init()
    End Sub

    ''' <summary>
    ''' Initializes class specific properties for the first time, if in a collection, the collection handles that, if not called directly
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        ' The base Init runs first so that the flag set next cannot be overwritten by the base
        ' setup.
        MyBase.Init()
        ' Marks rows of this table as having no child table, whatever the base Init assigned.
        _HasChildTable = False
    End Sub

#End Region


    ''' <summary>
    ''' These attributes keep the parent collection out of data binding and property browsers, so
    ''' grids bound to this row do not show it as a column.
    ''' </summary>
    <System.ComponentModel.Bindable(False), _
    System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentWaiveReasons As cWaiveReasons
        Get
            ' Returns the base class's ParentCollection typed as cWaiveReasons, giving the
            ' strongly typed collection that holds this row.
            Return ParentCollection
        End Get
    End Property

#Region "Properties and Fields"
    ''' <summary>
    ''' This backing field is shared by ID and WaiveReasonID, so writing either one changes what
    ''' both return.
    ''' </summary>
    Protected _WaiveReasonID As Integer = 0
    ''' <summary>
    ''' ID writes bypass the change-tracking path: there is no ValueChanged call and no
    ''' WaiveReasonIDChanged event. Use WaiveReasonID when the change must be recorded.
    ''' </summary>
    Public Overrides Property ID As Integer
        Get
            Return _WaiveReasonID
        End Get
        Set(value As Integer)
            _WaiveReasonID = value
        End Set
    End Property

    ''' <summary>
    ''' Each Changed event in this region is raised only by its property setter, only when the value
    ''' really differs, and only while _bSuppressDirty is False.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""WaiveReasonID"" property changes.")> _
    Public Event WaiveReasonIDChanged As EventHandler

    ''' <summary>
    ''' A new row starts with empty strings, False flags, zero IDs and Date.MinValue dates until it
    ''' is loaded or set.
    ''' </summary>
    Protected _Code As String = String.Empty
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""Code"" property changes.")> _
    Public Event CodeChanged As EventHandler


    Protected _Description As String = String.Empty
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes.")> _
    Public Event DescriptionChanged As EventHandler


    Protected _WaiveFee As Boolean = False
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""WaiveFee"" property changes.")> _
    Public Event WaiveFeeChanged As EventHandler

    Protected _LienJudgment As Boolean = False
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""LienJudgment"" property changes.")> _
    Public Event LienJudgmentChanged As EventHandler

    Protected _CreateByUserID As Integer = 0
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' The column attribute lists getdate() as the database default, but the object itself starts
    ''' at Date.MinValue. An unassigned row therefore carries MinValue, not the current time.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Starts at zero in memory; the attribute lists zero as the database default too.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    Protected _ModifyDate As Date = Date.MinValue
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Like Code, this string field is checked against a 50 character limit and trimmed in its
    ''' setter.
    ''' </summary>
    Protected _CCOCWaiveReason As String = String.Empty
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""CCOCWaiveReason"" property changes.")> _
    Public Event CCOCWaiveReasonChanged As EventHandler

    Protected _Active As Boolean = False
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes.")> _
    Public Event ActiveChanged As EventHandler


#End Region

#Region "PrimaryKey Property"

    ''' <summary>
    ''' Maps the property to the int identity column that serves as the table's primary key.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, _
        Description:="Primary key/identity field for tblWaiveReason", _
        Maxlength:=4, _
        DefaultValue:="", _
        NativeType:="int", OBTS:=False, ColumnName:="WaiveReasonID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Primary key/identity field for tblWaiveReason")> _
    Public Overridable Property WaiveReasonID() As Integer
        Get
            Return _WaiveReasonID
        End Get
        Set(ByVal Value As Integer)
            ' The equality guard makes re-assigning the current value a no-op, so ValueChanged and
            ' the event fire only on a real change.
            If _WaiveReasonID <> Value Then
                ' ValueChanged receives the old value before the field is overwritten; after the
                ' assignment the prior value would be lost.
                ValueChanged("WaiveReasonID", _WaiveReasonID, Value)
                _WaiveReasonID = Value
                ' Suppression only silences the event. ValueChanged has already been called above,
                ' so the change is still reported to the base class.
                If Not _bSuppressDirty Then
                    RaiseEvent WaiveReasonIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region "Table Field Properties"
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Code for the waive reason", _
        Maxlength:=50, _
        DefaultValue:="", _
        NativeType:="varchar", OBTS:=False, ColumnName:="Code"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Code for the waive reason")> _
    Public Overridable Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed input, and VB string comparison treats Nothing as
            ' equal to an empty string. So assigning Nothing while Code is empty does nothing.
            If _Code <> Value Then
                ' The length check runs on the untrimmed input. Example: 48 characters plus 3
                ' trailing spaces is 51 and throws, even though the trimmed 48 would fit. The
                ' exception carries the table name and the setter's method name, set_Code.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged receives the raw input, which can differ from the trimmed value
                ' actually stored on the next line.
                ValueChanged("Code", _Code, Value)
                ' Example: with Code = "ABC", assigning " ABC " passes the inequality check.
                ' ValueChanged sees "ABC" to " ABC ", the field stores "ABC" again, and
                ' CodeChanged fires although the stored value did not change.
                _Code = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent CodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Description of the waive reason", _
        Maxlength:=-1, _
        DefaultValue:="", _
        NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Description of the waive reason")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' There is no length check here because the column is declared with Maxlength -1; only
            ' trimming is applied.
            If _Description <> Value Then
                ValueChanged("Description", _Description, Value)
                ' Trimming happens after ValueChanged, so as with Code, whitespace-only
                ' differences still report a change.
                _Description = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
        Description:="Flag to indicate whether or not the fee should be waived", _
        Maxlength:=1, _
        DefaultValue:="", _
        NativeType:="bit", OBTS:=False, ColumnName:="WaiveFee"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Flag to indicate whether or not the fee should be waived")> _
    Public Overridable Property WaiveFee() As Boolean
        Get
            Return _WaiveFee
        End Get
        Set(ByVal Value As Boolean)
            ' For boolean flags the guard means only a real flip from False to True or back is
            ' reported.
            If _WaiveFee <> Value Then
                ValueChanged("WaiveFee", _WaiveFee, Value)
                _WaiveFee = Value
                If Not _bSuppressDirty Then
                    RaiseEvent WaiveFeeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
        Description:="Flag to indicate whether or not this waive reason is concerning a lien judgment", _
        Maxlength:=1, _
        DefaultValue:="", _
        NativeType:="bit", OBTS:=False, ColumnName:="LienJudgment"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Flag to indicate whether or not this waive reason is concerning a lien judgment")> _
    Public Overridable Property LienJudgment() As Boolean
        Get
            Return _LienJudgment
        End Get
        Set(ByVal Value As Boolean)
            If _LienJudgment <> Value Then
                ValueChanged("LienJudgment", _LienJudgment, Value)
                _LienJudgment = Value
                If Not _bSuppressDirty Then
                    RaiseEvent LienJudgmentChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="Party ID that created this record.", _
        Maxlength:=4, _
        DefaultValue:="((0))", _
        NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The ID is compared as a plain integer. Zero is both the in-memory start value and
            ' the declared database default.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The date/time this record was created.", _
        Maxlength:=8, _
        DefaultValue:="(getdate())", _
        NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares full date and time, so a value differing only by seconds
            ' counts as a change and fires CreateDateChanged.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="Party ID that last modified this record.", _
        Maxlength:=4, _
        DefaultValue:="((0))", _
        NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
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
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The last date/time this record was modified.", _
        Maxlength:=8, _
        DefaultValue:="(getdate())", _
        NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same full date-time comparison as CreateDate: any time difference counts as a
            ' modification.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="", _
        Maxlength:=50, _
        DefaultValue:="", _
        NativeType:="varchar", OBTS:=False, ColumnName:="CCOCWaiveReason"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
    System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CCOCWaiveReason() As String
        Get
            Return _CCOCWaiveReason
        End Get
        Set(ByVal Value As String)
            If _CCOCWaiveReason <> Value Then
                ' The same rule as Code applies: the 50 character limit is checked before
                ' trimming, so trailing spaces count toward the limit.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("CCOCWaiveReason", _CCOCWaiveReason, Value)
                ' The stored value is trimmed, while ValueChanged above was given the untrimmed
                ' input.
                _CCOCWaiveReason = Value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent CCOCWaiveReasonChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
        Description:="Waive Reason active or inactive", _
        Maxlength:=1, _
        DefaultValue:="", _
        NativeType:="bit", OBTS:=False, ColumnName:="Active"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Waive Reason active or inactive")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' Active starts False in memory, so a newly created row reads as inactive until it is
            ' set.
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ' Do NOT extend this class with new Properties and methods.  Instead, create your own class
    ' that inherits from this class and place those new properties and methods in the new class.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Clean up objects created by this class here
        MyBase.Dispose(disposing)
        ' The reference is cleared after the base Dispose so that base cleanup can still reach it.
        ' Afterwards GlobalClass returns GlobalsShared instead of the disposed-object's global.
        _GlobalClass = Nothing
    End Sub

End Class 'cBaseWaiveReason
