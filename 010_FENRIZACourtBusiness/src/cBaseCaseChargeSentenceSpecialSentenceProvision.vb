' Represents one row of tblCaseChargeSentenceSpecialSentenceProvision as an abstract base for the
' concrete single-row class. Each column value sits in a protected field behind an overridable
' property. Each setter acts only when the value really differs: it passes the column name with
' the old and new values to ValueChanged, stores the value, then raises the matching Changed event
' unless _bSuppressDirty is set. The constructors keep a database or global context only when it
' differs from the shared one, then run Init. GlobalClass falls back to GlobalsShared when no
' private context was kept, and Dispose drops that private reference.
Imports System.ComponentModel

<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseChargeSentenceSpecialSentenceProvision", "Stores information for the special sentence provisions for a record from tblCaseChargeSentence.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.SingleRow, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.ContainsIndividualRows, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSentenceSpecialSentenceProvision", CollectionClassName:="cCaseChargeSentenceSpecialSentenceProvisions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<CategoryAttribute("Foreign Parents"), _
 Description("Stores information for the special sentence provisions for a record from tblCaseChargeSentence. - Individual Row Class for the tblCaseChargeSentenceSpecialSentenceProvision Table")> _
Public MustInherit Class cBaseCaseChargeSentenceSpecialSentenceProvision
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Local Variable Declarations"
    ''' <summary>
    ''' Stays Nothing unless the constructor got a global context other than GlobalsShared, so
    ''' callers should read GlobalClass rather than this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Int32 gives 0, so an unloaded row reads 0 for every integer column,
    ''' including the key.
    ''' </summary>
    Protected _CaseChargeSentenceSpecialSentenceProvisionID As Int32 = Nothing
    Protected _CaseChargeSentenceID As Int32 = Nothing
    Protected _Sequence As Int32 = Nothing
    ''' <summary>
    ''' Starts as String.Empty, not Nothing. VB string comparison treats Nothing and "" as equal, so
    ''' assigning Nothing over the initial empty value is ignored by the setter.
    ''' </summary>
    Protected _SpecialSentenceProvision As String = String.Empty
    Protected _Years As Int32 = Nothing
    Protected _Months As Int32 = Nothing
    Protected _Days As Int32 = Nothing
    Protected _Hours As Int32 = Nothing
    Protected _CreateByUserID As Int32 = Nothing
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, so both date columns read as MinValue until
    ''' they are loaded or set.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Int32 = Nothing
    Protected _ModifyDate As DateTime = Nothing
#End Region

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Prefers the context kept for this instance. For example, after New() or New(db,
            ' GlobalsShared) the field is Nothing, and this returns GlobalsShared.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region "Constructor(s)"
    ''' <summary>
    ''' Passes pDB to the base constructor, then keeps per-instance copies of the database and
    ''' global context only when they are not the shared ones.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Keeping only a distinct, non-null context means the shared object is never pinned in
        ' this field. GlobalClass reaches it through the fallback instead.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' Besides handing pDB to the base constructor, this assigns the protected _DB_ directly,
        ' but only for a non-null database that is not DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Runs after both fields are assigned, so any Init override in a derived class already
        ' sees this instance's context.
        Init()
    End Sub

    ''' <summary>
    ''' Builds a detached item with no database. GlobalClass then always resolves to GlobalsShared.
    ''' </summary>
    Public Sub New()
        'only call the base, no database needed
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Init"

    Public Overrides Sub Init()
        ' Base initialisation runs first, so the _HasChildTable value set next is the one that
        ' stays in effect for this row type.
        MyBase.Init()
        ' Marks this row type as having no child table.
        _HasChildTable = False
    End Sub

#End Region

#Region "Properties"

    <Browsable(False), _
     Bindable(False), _
     ListBindable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseChargeSentenceSpecialSentenceProvisions() As cCaseChargeSentenceSpecialSentenceProvisions
        Get
            ' Returns the base class's ParentCollection as the typed collection class for these
            ' rows.
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' Maps the generic ID onto the primary-key field. Unlike the
    ''' CaseChargeSentenceSpecialSentenceProvisionID setter, this setter writes the field directly:
    ''' it neither calls ValueChanged nor raises
    ''' CaseChargeSentenceSpecialSentenceProvisionIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseChargeSentenceSpecialSentenceProvisionID
        End Get
        Set(ByVal Value As Integer)
            _CaseChargeSentenceSpecialSentenceProvisionID = Value
        End Set
    End Property

    ''' <summary>
    ''' One Changed event exists per column. Each is raised only from its property setter, after the
    ''' new value is stored, and only when the value differed and _bSuppressDirty was False.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseChargeSentenceSpecialSentenceProvisionID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CaseChargeSentenceSpecialSentenceProvisionIDChanged As EventHandler

    <Description("Event fired when the value in the ""CaseChargeSentenceID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CaseChargeSentenceIDChanged As EventHandler

    <Description("Event fired when the value in the ""Sequence"" property changes."), _
     Category("Field Change Events")> _
    Public Event SequenceChanged As EventHandler

    <Description("Event fired when the value in the ""SpecialSentenceProvision"" property changes."), _
     Category("Field Change Events")> _
    Public Event SpecialSentenceProvisionChanged As EventHandler

    <Description("Event fired when the value in the ""Years"" property changes."), _
     Category("Field Change Events")> _
    Public Event YearsChanged As EventHandler

    <Description("Event fired when the value in the ""Months"" property changes."), _
     Category("Field Change Events")> _
    Public Event MonthsChanged As EventHandler

    <Description("Event fired when the value in the ""Days"" property changes."), _
     Category("Field Change Events")> _
    Public Event DaysChanged As EventHandler

    <Description("Event fired when the value in the ""Hours"" property changes."), _
     Category("Field Change Events")> _
    Public Event HoursChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#Region "Database Table Fields"

    ''' <summary>
    ''' The key column is the only one marked PrimaryKey:=True, and it is also the only one whose
    ''' first DBColumn argument is False.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseChargeSentenceSpecialSentenceProvision", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceSpecialSentenceProvisionID")> _
    <CategoryAttribute("Database Fields"), _
     Description("Primary key for tblCaseChargeSentenceSpecialSentenceProvision")> _
    Overridable Property CaseChargeSentenceSpecialSentenceProvisionID() As Int32
        Get
            Return _CaseChargeSentenceSpecialSentenceProvisionID
        End Get
        Set(ByVal Value As Int32)
            ' This is the pattern every setter below follows. Compare first, report old and new
            ' values to ValueChanged before overwriting, store, then raise the event. Setting 7
            ' over 7 does nothing; setting 8 over 7 calls ValueChanged with 7 and 8.
            If _CaseChargeSentenceSpecialSentenceProvisionID <> Value Then
                ValueChanged("CaseChargeSentenceSpecialSentenceProvisionID", _CaseChargeSentenceSpecialSentenceProvisionID, Value)
                _CaseChargeSentenceSpecialSentenceProvisionID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseChargeSentenceSpecialSentenceProvisionIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the key of the related tblCaseChargeSentence row. Nothing here checks that such a row
    ''' exists.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseChargeSentence to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceID")> _
    <CategoryAttribute("Database Fields"), _
     Description("ID from tblCaseChargeSentence to which this record is related")> _
    Overridable Property CaseChargeSentenceID() As Int32
        Get
            Return _CaseChargeSentenceID
        End Get
        Set(ByVal Value As Int32)
            If _CaseChargeSentenceID <> Value Then
                ValueChanged("CaseChargeSentenceID", _CaseChargeSentenceID, Value)
                _CaseChargeSentenceID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseChargeSentenceIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sequence is stored exactly as assigned. This class does not check it for range or uniqueness
    ''' among sibling rows.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence")> _
    <CategoryAttribute("Database Fields"), _
     Description("Sequence")> _
    Overridable Property Sequence() As Int32
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Int32)
            If _Sequence <> Value Then
                ValueChanged("Sequence", _Sequence, Value)
                _Sequence = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SequenceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The special sentence provision this record represents (tblLookup.LookupGroup = 'SpecialSentenceProvision')", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision")> _
    <CategoryAttribute("Database Fields"), _
     Description("The special sentence provision this record represents (tblLookup.LookupGroup = 'SpecialSentenceProvision')")> _
    Overridable Property SpecialSentenceProvision() As String
        Get
            Return _SpecialSentenceProvision
        End Get
        Set(ByVal Value As String)
            ' The comparison, the length check and ValueChanged all use the untrimmed value, but
            ' the field stores the trimmed one. Assigning "ABC " while "ABC" is stored therefore
            ' counts as a change and raises the event, yet the stored value stays "ABC".
            If _SpecialSentenceProvision <> Value Then
                ' Length is tested before trimming. A 52-character value whose last two characters
                ' are spaces throws, even though its trimmed form would fit the 50-character
                ' varchar.
                If (Value.Length > 50) Then
                    ' The exception gets the rejected value, the 50 limit, this row's table name
                    ' and the current method name. Inside a property setter that name is the
                    ' setter's, such as set_SpecialSentenceProvision.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("SpecialSentenceProvision", _SpecialSentenceProvision, Value)
                _SpecialSentenceProvision = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SpecialSentenceProvisionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Years, Months, Days and Hours are independent columns with no normalising between them.
    ''' Setting Months to 18 stores 18 months, not 1 year and 6 months, and no sign check is made.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of years that the sentence special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Years")> _
    <CategoryAttribute("Database Fields"), _
     Description("The amount of years that the sentence special sentence provision lasts.")> _
    Overridable Property Years() As Int32
        Get
            Return _Years
        End Get
        Set(ByVal Value As Int32)
            If _Years <> Value Then
                ValueChanged("Years", _Years, Value)
                _Years = Value
                If Not _bSuppressDirty Then
                    RaiseEvent YearsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of months that the sentence special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Months")> _
    <CategoryAttribute("Database Fields"), _
     Description("The amount of months that the sentence special sentence provision lasts.")> _
    Overridable Property Months() As Int32
        Get
            Return _Months
        End Get
        Set(ByVal Value As Int32)
            If _Months <> Value Then
                ValueChanged("Months", _Months, Value)
                _Months = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MonthsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of days that the sentence special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Days")> _
    <CategoryAttribute("Database Fields"), _
     Description("The amount of days that the sentence special sentence provision lasts.")> _
    Overridable Property Days() As Int32
        Get
            Return _Days
        End Get
        Set(ByVal Value As Int32)
            If _Days <> Value Then
                ValueChanged("Days", _Days, Value)
                _Days = Value
                If Not _bSuppressDirty Then
                    RaiseEvent DaysChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The amount of hours that the sentence special sentence provision lasts.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Hours")> _
    <CategoryAttribute("Database Fields"), _
     Description("The amount of hours that the sentence special sentence provision lasts.")> _
    Overridable Property Hours() As Int32
        Get
            Return _Hours
        End Get
        Set(ByVal Value As Int32)
            If _Hours <> Value Then
                ValueChanged("Hours", _Hours, Value)
                _Hours = Value
                If Not _bSuppressDirty Then
                    RaiseEvent HoursChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database default is 0, and the in-memory default from Nothing is also 0. An unset
    ''' creator therefore reads the same before and after the row is saved.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <CategoryAttribute("Database Fields"), _
     Description("Party ID that created this record.")> _
    Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getdate() default applies only on the database side. In memory a new row keeps
    ''' DateTime.MinValue until a value is assigned or loaded.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <CategoryAttribute("Database Fields"), _
     Description("The date/time this record was created.")> _
    Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares the full tick value, so assigning a time that differs
            ' by a single tick still counts as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <CategoryAttribute("Database Fields"), _
     Description("Party ID that last modified this record.")> _
    Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The class does not stamp ModifyDate or ModifyByUserID itself; they change only when a caller
    ''' or the base class assigns them.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <CategoryAttribute("Database Fields"), _
     Description("The last date/time this record was modified.")> _
    Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#End Region

#Region "Dispose"
    Protected Overrides Sub Dispose(Disposing As Boolean)
        ' The base class is disposed first. The private global reference is then released, so
        ' GlobalClass falls back to GlobalsShared afterwards; the shared object itself is left
        ' alone.
        MyBase.Dispose(Disposing)
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
