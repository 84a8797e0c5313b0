#Region " Class Documentation "

'''<summary>  Links to queries and stores query parameter information
''' These can be either user input fields or system driven values.
''' </summary>

'''<remarks>  Child of tblQuery</remarks>

#End Region

''' <summary>
''' Holds one row of the tblQueryField table in memory: a parameter attached to a query. It reports
''' edits through the base class's change tracking. Each column has a Protected backing field and an
''' Overridable property. Its setter ignores equal values, rejects over-long strings where a limit
''' applies, calls ValueChanged with the old and new values, stores the value (text is trimmed) and
''' raises a matching Changed event unless _bSuppressDirty is set. The constructors store a cGlobal
''' or database only when it is neither Nothing nor the CourtDataLayer shared instance, and
''' GlobalClass falls back to the shared global otherwise.
''' </summary>
<Serializable(), _
 FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblQueryField", "Links to queries and stores query parameter information.  These can be either user input fields or system driven values. Child of tblQuery", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.StandAlone, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.ItemOnly, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQueryField", CollectionClassName:="cQueryFields", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Links to queries and stores query parameter information.  These can be either user input fields or system driven values. Child of tblQuery - Individual Row Class for the tblQueryField Table")> _
Public MustInherit Class cBaseQueryField : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Constructors and Lifecycle Events "

#Region " New "

    ''' <summary>
    ''' Wires the row to a database and a cGlobal. Either argument may be Nothing. Passing the
    ''' CourtDataLayer shared instances has the same effect on the fields below as passing Nothing,
    ''' because only distinct instances are kept.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' Base construction runs first and receives pDB unchanged, even when it is Nothing or the
        ' shared database. VB then runs this class's field initialisers, so _GlobalClass is
        ' Nothing before the test below.
        MyBase.New(pDB)

        ' Only a non-shared cGlobal is stored. For example, New(db, CourtDataLayer.GlobalsShared)
        ' leaves _GlobalClass as Nothing, and GlobalClass keeps following the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        ' Applies the same rule to the database. _DB_ is assigned only for a distinct, non-Nothing
        ' instance. With Nothing or the shared database it keeps whatever the base constructor
        ' left in it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs after both references are settled, so anything Init or its overrides read from
        ' them is already in place.
        Init()

    End Sub

    ''' <summary>
    ''' Used by callers with no database or global of their own. The base default constructor runs
    ''' implicitly and _GlobalClass stays Nothing, so GlobalClass returns the shared instance.
    ''' </summary>
    Public Sub New()

        ' Same setup step as the other constructor. No database or global is assigned on this
        ' path.
        Init()

    End Sub

#End Region

#Region " Init "

    ''' <summary>
    ''' Both constructors call this. A class that overrides it should call MyBase.Init so that the
    ''' flag below is still set for this row type.
    ''' </summary>
    Public Overrides Sub Init()

        ' Base setup comes first and this row type's own setting follows, so no base assignment in
        ' this method comes after the flag below.
        MyBase.Init()
        ' Tells the base class this row has no child table. The class attribute also marks it
        ' ItemOnly and StandAlone.
        _HasChildTable = False

    End Sub

#End Region

#End Region

#Region " Collections and Items "

    <System.ComponentModel.Browsable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Bindable(False), _
        System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentQueryFields() As cQueryFields
        Get
            ' Returns the base class's ParentCollection typed as cQueryFields. The attributes hide
            ' it from property grids and data binding.
            Return ParentCollection
        End Get
    End Property

#End Region

#Region " Properties Overridable "

    ''' <summary>
    ''' Every class must have a framework ID, care must be taken to ensure this ID is mapped to the primary key field or unique identifier
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same backing field as QueryFieldID, so ID and QueryFieldID always return
            ' the same number.
            Return _QueryFieldID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly. Unlike the QueryFieldID setter, it skips the equality
            ' test, ValueChanged and QueryFieldIDChanged. For example, ID = 7 on a row holding 5
            ' stores 7 with no change record and no event.
            _QueryFieldID = Value
        End Set
    End Property

#End Region

#Region " Properties "

#Region " Backing Variables "

    ''' <summary>
    ''' Nothing here means the row uses CourtDataLayer.GlobalsShared (see GlobalClass). Dispose sets
    ''' it back to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' These fields start at the values a new, unloaded row holds: 0 for keys and numbers,
    ''' String.Empty for text and DateTime.MinValue for dates. The DefaultValue text in the column
    ''' attributes, such as (getdate()), is not applied to these fields by this class.
    ''' </summary>
    Protected _QueryFieldID As Integer = 0
    Protected _QueryID As Integer = 0
    Protected _FieldName As String = String.Empty
    Protected _FieldQuestion As String = String.Empty
    Protected _FieldType As String = String.Empty
    Protected _FieldObject As String = String.Empty
    Protected _ObjectFieldName As String = String.Empty
    Protected _Required As Boolean = False
    Protected _ComboListValue As String = String.Empty
    Protected _FieldDefault As String = String.Empty
    Protected _DashboardDefault As String = String.Empty
    ''' <summary>
    ''' Declared as Short to match the smallint column. The setter stores whatever Short it is
    ''' given.
    ''' </summary>
    Protected _WildCardSearch As Short = 0
    Protected _AutoDocketSource As Boolean = False
    ''' <summary>
    ''' Holds the ID of another tblQueryField row as a plain number. It starts at 0 until assigned.
    ''' </summary>
    Protected _MultiPrintQueryFieldID As Integer = 0
    Protected _MultiPrintGlobalProperty As String = String.Empty
    Protected _MultiPrintConditionalCompare As String = String.Empty
    Protected _MultiPrintDisplayField As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' DateTime.MinValue marks a date that has not been assigned in memory. The setters compare it
    ''' like any other value, so the first real date counts as a change.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _MultiPrintOption As Short = 0

#End Region

#Region " Properties "

    ''' <summary>
    ''' Resolves the global context on every read. It returns the injected cGlobal when one was
    ''' stored, and otherwise the shared one. After Dispose clears _GlobalClass, reads return the
    ''' shared instance.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Read on each call rather than cached, so a row without its own global always
                ' sees the current CourtDataLayer.GlobalsShared.
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#Region " Field Definitions "

    ''' <summary>
    '''Primary key/identity field for tblQueryField.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblQueryField.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QueryFieldID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Primary key/identity field for tblQueryField.")> _
    Public Overridable Property QueryFieldID() As Integer
        Get
            Return _QueryFieldID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values are ignored, so reassigning the current ID neither records a change nor
            ' raises QueryFieldIDChanged.
            If _QueryFieldID <> Value Then
                ' ValueChanged is given the old value before the field is overwritten. Swapping
                ' this line with the next would pass the new value as both old and new.
                ValueChanged("QueryFieldID", _QueryFieldID, Value)
                _QueryFieldID = Value
                ' With _bSuppressDirty set, the value is still stored and still passed to
                ' ValueChanged. Only the Changed event is withheld.
                If Not _bSuppressDirty Then RaiseEvent QueryFieldIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''QueryID from tblQuery to link quey fields to queries.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="QueryID from tblQuery to link quey fields to queries.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="QueryID", Unsigned:=True), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("QueryID from tblQuery to link quey fields to queries.")> _
    Public Overridable Property QueryID() As Integer
        Get
            Return _QueryID
        End Get
        Set(ByVal Value As Integer)
            If _QueryID <> Value Then
                If Value < 0 Then
                End If
                ' Called before assignment, as in every setter here, so ValueChanged sees the
                ' previous parent query ID alongside the new one.
                ValueChanged("QueryID", _QueryID, Value)
                _QueryID = Value
                ' QueryIDChanged is the only signal this class gives that the row moved to another
                ' query. Listeners are not told when _bSuppressDirty is set.
                If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Field Name or parameter name to identify.  This equates to a parameter variable included in the SQL text.  i.e. @StartDate in the query text would require a query field of StartDate.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field Name or parameter name to identify.  This equates to a parameter variable included in the SQL text.  i.e. @StartDate in the query text would require a query field of StartDate.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Field Name or parameter name to identify.  This equates to a parameter variable included in the SQL text.  i.e. @StartDate in the query text would require a query field of StartDate.")> _
    Public Overridable Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to String.Empty. Setting Nothing on an
            ' empty FieldName does nothing. Setting Nothing on a non-empty one reaches
            ' Value.Length and throws NullReferenceException.
            If _FieldName <> Value Then
                ' The 50-character limit matches the varchar(50) column and is checked before
                ' trimming, so padding counts. A 48-character name with three trailing spaces (51)
                ' throws MaxLengthExceededException, even though only 48 characters would be
                ' stored.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed value, while the field stores the trimmed
                ' one.
                ValueChanged("FieldName", _FieldName, Value)
                ' Trimming happens after the equality test. Setting "Start " over a stored "Start"
                ' counts as a change: it calls ValueChanged and raises FieldNameChanged, yet
                ' stores the same text as before.
                _FieldName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''User friendly text to display on form to request parameter values from the user.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User friendly text to display on form to request parameter values from the user.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldQuestion"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("User friendly text to display on form to request parameter values from the user.")> _
    Public Overridable Property FieldQuestion() As String
        Get
            Return _FieldQuestion
        End Get
        Set(ByVal Value As String)
            ' Same compare-then-check order as FieldName, with the Nothing rule applying in the
            ' same way.
            If _FieldQuestion <> Value Then
                ' The varchar(100) limit is also tested on the untrimmed text. 100 visible
                ' characters plus one trailing space gives 101 and throws.
                If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("FieldQuestion", _FieldQuestion, Value)
                _FieldQuestion = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldQuestionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Data Type of the Question
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Data Type of the Question", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldType"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Data Type of the Question")> _
    Public Overridable Property FieldType() As String
        Get
            Return _FieldType
        End Get
        Set(ByVal Value As String)
            ' FieldType is a free string. This setter checks no list of allowed type names, only
            ' the 50-character length.
            If _FieldType <> Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("FieldType", _FieldType, Value)
                ' Stored trimmed, so " Date" and "Date" end up identical in the field even though
                ' the first assignment counts as a change.
                _FieldType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Used by certain queries, the fully qualified Type of Object to use in generation.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Used by certain queries, the fully qualified Type of Object to use in generation.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldObject"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Used by certain queries, the fully qualified Type of Object to use in generation.")> _
    Public Overridable Property FieldObject() As String
        Get
            Return _FieldObject
        End Get
        Set(ByVal Value As String)
            ' A fully qualified type name longer than 50 characters, counting any surrounding
            ' spaces, is rejected here when assigned.
            If _FieldObject <> Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("FieldObject", _FieldObject, Value)
                ' Only the trimmed name is kept; the type it names is not loaded or checked by
                ' this setter.
                _FieldObject = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldObjectChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Field Name in the object to key off of, if applicable.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field Name in the object to key off of, if applicable.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ObjectFieldName"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Field Name in the object to key off of, if applicable.")> _
    Public Overridable Property ObjectFieldName() As String
        Get
            Return _ObjectFieldName
        End Get
        Set(ByVal Value As String)
            ' Same 50-character, check-before-trim rule as FieldObject; the two values are set
            ' independently.
            If _ObjectFieldName <> Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ObjectFieldName", _ObjectFieldName, Value)
                _ObjectFieldName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ObjectFieldNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Flag to indicate if this is a required field.  Non-required fields will be excluded when building the SQL text before being passed to the database.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if this is a required field.  Non-required fields will be excluded when building the SQL text before being passed to the database.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Required"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Flag to indicate if this is a required field.  Non-required fields will be excluded when building the SQL text before being passed to the database.")> _
    Public Overridable Property Required() As Boolean
        Get
            Return _Required
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean columns have no length or trim step. Only the compare, record, store and
            ' notify sequence applies.
            If _Required <> Value Then
                ValueChanged("Required", _Required, Value)
                _Required = Value
                If Not _bSuppressDirty Then RaiseEvent RequiredChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''User defined option list to display when requesting parameter values from the user.  Users will be limited to the available options described in the combo list value.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined option list to display when requesting parameter values from the user.  Users will be limited to the available options described in the combo list value.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComboListValue"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("User defined option list to display when requesting parameter values from the user.  Users will be limited to the available options described in the combo list value.")> _
    Public Overridable Property ComboListValue() As String
        Get
            Return _ComboListValue
        End Get
        Set(ByVal Value As String)
            ' Allows up to 500 characters, the largest fixed limit in this class. The option list
            ' is kept as one string and not parsed by this setter.
            If _ComboListValue <> Value Then
                If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ComboListValue", _ComboListValue, Value)
                ' Trimming removes leading and trailing spaces from the whole list only, not
                ' around each option inside it.
                _ComboListValue = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ComboListValueChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Default value for the parameter value.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default value for the parameter value.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldDefault"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Default value for the parameter value.")> _
    Public Overridable Property FieldDefault() As String
        Get
            Return _FieldDefault
        End Get
        Set(ByVal Value As String)
            ' FieldDefault and DashboardDefault are stored separately. Setting one never changes
            ' the other.
            If _FieldDefault <> Value Then
                If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("FieldDefault", _FieldDefault, Value)
                ' The default is kept as trimmed text whatever FieldType says; no conversion to a
                ' date or number happens here.
                _FieldDefault = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldDefaultChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Deafult value for this queryfield when running as a dashboard query.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Deafult value for this queryfield when running as a dashboard query.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DashboardDefault"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Deafult value for this queryfield when running as a dashboard query.")> _
    Public Overridable Property DashboardDefault() As String
        Get
            Return _DashboardDefault
        End Get
        Set(ByVal Value As String)
            ' Same 100-character limit tested before trimming as FieldDefault.
            If _DashboardDefault <> Value Then
                If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("DashboardDefault", _DashboardDefault, Value)
                _DashboardDefault = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DashboardDefaultChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Determines if field will be a wild card search against the database.  Valid values: 0 - None, 1 - Starts With, 2 - EndsWith, 3 - Contains.  Note:  This should only be set for a field querying a text field in the database.  Number and date fields should always be set to 0 – None.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Determines if field will be a wild card search against the database.  Valid values: 0 - None, 1 - Starts With, 2 - EndsWith, 3 - Contains.  Note:  This should only be set for a field querying a text field in the database.  Number and date fields should always be set to 0 – None.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="WildCardSearch"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Determines if field will be a wild card search against the database.  Valid values: 0 - None, 1 - Starts With, 2 - EndsWith, 3 - Contains.  Note:  This should only be set for a field querying a text field in the database.  Number and date fields should always be set to 0 – None.")> _
    Public Overridable Property WildCardSearch() As Short
        Get
            Return _WildCardSearch
        End Get
        Set(ByVal Value As Short)
            ' Any Short is stored and reported. For example, WildCardSearch = 5 goes through
            ' ValueChanged and raises WildCardSearchChanged just as 0 to 3 would.
            If _WildCardSearch <> Value Then
                ValueChanged("WildCardSearch", _WildCardSearch, Value)
                _WildCardSearch = Value
                If Not _bSuppressDirty Then RaiseEvent WildCardSearchChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Indicates if this is the query field containing the source information for the auto-docket record generated when a form is printed from within a case.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is the query field containing the source information for the auto-docket record generated when a form is printed from within a case.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoDocketSource"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Indicates if this is the query field containing the source information for the auto-docket record generated when a form is printed from within a case.")> _
    Public Overridable Property AutoDocketSource() As Boolean
        Get
            Return _AutoDocketSource
        End Get
        Set(ByVal Value As Boolean)
            ' Plain Boolean setter. Changing this row's flag does not touch the AutoDocketSource
            ' value of any other query field.
            If _AutoDocketSource <> Value Then
                ValueChanged("AutoDocketSource", _AutoDocketSource, Value)
                _AutoDocketSource = Value
                If Not _bSuppressDirty Then RaiseEvent AutoDocketSourceChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''ID from tblQueryField that this record uses to obtain a collection of items from which to choose.  This query field should have the same QueryID as this record.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblQueryField that this record uses to obtain a collection of items from which to choose.  This query field should have the same QueryID as this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MultiPrintQueryFieldID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("ID from tblQueryField that this record uses to obtain a collection of items from which to choose.  This query field should have the same QueryID as this record.")> _
    Public Overridable Property MultiPrintQueryFieldID() As Integer
        Get
            Return _MultiPrintQueryFieldID
        End Get
        Set(ByVal Value As Integer)
            ' Only the number is stored. This setter neither loads the referenced query field nor
            ' compares its QueryID with this row's.
            If _MultiPrintQueryFieldID <> Value Then
                ValueChanged("MultiPrintQueryFieldID", _MultiPrintQueryFieldID, Value)
                _MultiPrintQueryFieldID = Value
                If Not _bSuppressDirty Then RaiseEvent MultiPrintQueryFieldIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''A collection property from the case object that will "override" the object type type from the MultiSelectQueryField.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="A collection property from the case object that will ""override"" the object type type from the MultiSelectQueryField.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MultiPrintGlobalProperty"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("A collection property from the case object that will ""override"" the object type type from the MultiSelectQueryField.")> _
    Public Overridable Property MultiPrintGlobalProperty() As String
        Get
            Return _MultiPrintGlobalProperty
        End Get
        Set(ByVal Value As String)
            ' The limit of 50 matches the varchar(50) column and is tested on the untrimmed text.
            If _MultiPrintGlobalProperty <> Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("MultiPrintGlobalProperty", _MultiPrintGlobalProperty, Value)
                _MultiPrintGlobalProperty = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent MultiPrintGlobalPropertyChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''FENRIZAFlee statement used to describe what types of objects to include in the collection.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FENRIZAFlee statement used to describe what types of objects to include in the collection.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MultiPrintConditionalCompare"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("FENRIZAFlee statement used to describe what types of objects to include in the collection.")> _
    Public Overridable Property MultiPrintConditionalCompare() As String
        Get
            Return _MultiPrintConditionalCompare
        End Get
        Set(ByVal Value As String)
            ' No length check here, in line with MaxLength:=-1 on the column attribute. A Nothing
            ' value on a non-empty field is passed to ValueChanged and then throws
            ' NullReferenceException at Value.Trim.
            If _MultiPrintConditionalCompare <> Value Then
                ValueChanged("MultiPrintConditionalCompare", _MultiPrintConditionalCompare, Value)
                ' The statement text is stored as given apart from trimming; it is not evaluated
                ' or validated when set.
                _MultiPrintConditionalCompare = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent MultiPrintConditionalCompareChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''The field(s) to display when selecting items.  Comma delimited in order....the first field will be a check box.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The field(s) to display when selecting items.  Comma delimited in order....the first field will be a check box.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MultiPrintDisplayField"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The field(s) to display when selecting items.  Comma delimited in order....the first field will be a check box.")> _
    Public Overridable Property MultiPrintDisplayField() As String
        Get
            Return _MultiPrintDisplayField
        End Get
        Set(ByVal Value As String)
            ' Same unlimited length as MultiPrintConditionalCompare. The comma-separated list is
            ' stored whole and not split here.
            If _MultiPrintDisplayField <> Value Then
                ValueChanged("MultiPrintDisplayField", _MultiPrintDisplayField, Value)
                _MultiPrintDisplayField = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent MultiPrintDisplayFieldChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Party ID that created this record.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Audit columns use the same setter pattern as the data columns, so assigning them
            ' also goes through ValueChanged and raises events unless _bSuppressDirty is set.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''The date/time this record was created.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares exact ticks, so a value that differs only in
            ' milliseconds still counts as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                ' The value is stored as given; no time zone or rounding is applied.
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Party ID that last modified this record.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern as CreateByUserID. Assigning the same user ID again is ignored.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''The last date/time this record was modified.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Starts at DateTime.MinValue. Assigning the same instant again does nothing and
            ' raises no event.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    '''Multi print option, 0 - print each item selected to one form each, 1 - print all items selected to one form
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Multi print option, 0 - print each item selected to one form each, 1 - print all items selected to one form", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="MultiPrintOption"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Multi print option, 0 - print each item selected to one form each, 1 - print all items selected to one form")> _
    Public Overridable Property MultiPrintOption() As Short
        Get
            Return _MultiPrintOption
        End Get
        Set(ByVal Value As Short)
            ' A Short like WildCardSearch. The 0 and 1 meanings in the summary are not checked by
            ' this setter.
            If _MultiPrintOption <> Value Then
                ValueChanged("MultiPrintOption", _MultiPrintOption, Value)
                _MultiPrintOption = Value
                If Not _bSuppressDirty Then RaiseEvent MultiPrintOptionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#End Region

#End Region

#Region " Events "

#Region " Property Changed Events "

    ''' <summary>
    ''' Each database property has one EventHandler event, raised with EventArgs.Empty only from
    ''' that property's setter. It fires only when the value actually changed and _bSuppressDirty is
    ''' False. The ID setter never raises QueryFieldIDChanged. Handlers read the new value from the
    ''' sender.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""QueryFieldID"" property changes.")> _
    Public Event QueryFieldIDChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""QueryID"" property changes.")> _
    Public Event QueryIDChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""FieldName"" property changes.")> _
    Public Event FieldNameChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""FieldQuestion"" property changes.")> _
    Public Event FieldQuestionChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""FieldType"" property changes.")> _
    Public Event FieldTypeChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""FieldObject"" property changes.")> _
    Public Event FieldObjectChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ObjectFieldName"" property changes.")> _
    Public Event ObjectFieldNameChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""Required"" property changes.")> _
    Public Event RequiredChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ComboListValue"" property changes.")> _
    Public Event ComboListValueChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""FieldDefault"" property changes.")> _
    Public Event FieldDefaultChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""DashboardDefault"" property changes.")> _
    Public Event DashboardDefaultChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""WildCardSearch"" property changes.")> _
    Public Event WildCardSearchChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""AutoDocketSource"" property changes.")> _
    Public Event AutoDocketSourceChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""MultiPrintQueryFieldID"" property changes.")> _
    Public Event MultiPrintQueryFieldIDChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""MultiPrintGlobalProperty"" property changes.")> _
    Public Event MultiPrintGlobalPropertyChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""MultiPrintConditionalCompare"" property changes.")> _
    Public Event MultiPrintConditionalCompareChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""MultiPrintDisplayField"" property changes.")> _
    Public Event MultiPrintDisplayFieldChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As System.EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""MultiPrintOption"" property changes.")> _
    Public Event MultiPrintOptionChanged As System.EventHandler

#End Region

#End Region

#Region " Object Methods "

    ''' <summary>
    ''' Disposes the base first, then drops the reference to any injected cGlobal, so the row stops
    ''' holding it. GlobalClass then returns the shared instance.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region 'Object Methods

End Class
