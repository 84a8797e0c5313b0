Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Abstract generated row class for tblValidationRule; the attribute names cValidationRule and
''' cValidationRules as the concrete item and collection classes, so only a derived class is ever
''' created.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblValidationRule", "(tblValidationRule table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.ClassItem, FENRIZATableInfo.eCollectionOrItem.eItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cValidationRule", CollectionClassName:="cValidationRules", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("(tblValidationRule table has no MS_Description Extended Property) - Individual Row Class for the tblValidationRule Table")> _
Public MustInherit Class cBaseValidationRule
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Constructor, must take a DB Connection, if overrided by a derived class you should have a New() constructor with no parameters that just calls MyBase.New()
    ''' </summary>
    ''' <param name="pDB">Passing DB connection</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A cGlobal that is Nothing or is GlobalsShared is not stored, so _GlobalClass stays
        ' Nothing and GlobalClass falls back to CourtDataLayer.GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a connection that is neither Nothing nor DataBaseShared; pDB
        ' is still handed to MyBase.New in every case.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after the connection and cGlobal are stored, so an overriding Init already
        ' sees them here.
        Init()
    End Sub

    ''' <summary>
    ''' No connection or cGlobal is stored on this path, so GlobalClass always returns
    ''' CourtDataLayer.GlobalsShared for such an object.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#Region " Declarations "
    
    '  VARIABLES (form on TABLE view
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Defaults before a row is loaded are 0, empty strings and DateTime.MinValue. Setters compare
    ''' against these, so assigning a default to a fresh object exits early with no ValueChanged
    ''' call and no event.
    ''' </summary>
    Protected _ValidationRuleID As Integer = 0
    Protected _TableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _ConditionalCompares As String = String.Empty
    Protected _ErrorMessage As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue


#End Region

#Region " Shared GlobalClass Property "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back whenever _GlobalClass is Nothing, including after Dispose clears it.
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#End Region

#Region " Virtual Init "

    ''' <summary>
    ''' Overrideable init method
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so this value is the one left in place once Init returns.
        _HasChildTable = False
    End Sub

#End Region

#Region " Parent Types Collection "

    <System.ComponentModel.Bindable(False), _
 System.ComponentModel.ListBindable(False), _
 System.ComponentModel.Browsable(False), _
 System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentValidationRules() As cValidationRules
        Get
            ' Returns Nothing when ParentCollection is Nothing; a non-null ParentCollection of any
            ' other type throws InvalidCastException.
            Return CType(ParentCollection, cValidationRules)
        End Get
    End Property

#End Region

#Region " ID "

    Public Overrides Property ID() As Integer
        Get
            Return _ValidationRuleID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key field directly, so setting ID makes no ValueChanged call and raises
            ' no ValidationRuleIDChanged, unlike the ValidationRuleID setter.
            _ValidationRuleID = Value
        End Set
    End Property

#End Region

#Region " Property Changed Events "

    ''' <summary>
    ''' Event fired when the value in the ValidationRuleID property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ValidationRuleID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ValidationRuleIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the TableName property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""TableName"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event TableNameChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the FieldName property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldName"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event FieldNameChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the ConditionalCompares property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ConditionalCompares"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ConditionalComparesChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the ErrorMessage property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ErrorMessage"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ErrorMessageChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the CreateByUserID property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the CreateDate property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the ModifyByUserID property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the ModifyDate property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region


#Region " Properties - Set/Get "

    ''' <summary>
    ''' The primary key for this record
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ValidationRuleID")> _
    <System.ComponentModel.Description("The primary key for this record"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property ValidationRuleID() As Integer
        Get
            Return _ValidationRuleID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value exits here, before ValueChanged, so no change is recorded and no
            ' event fires.
            If _ValidationRuleID = Value Then Exit Property
            ' ValueChanged receives the old value before the field is overwritten; reorder these
            ' two lines and it would see the new value twice.
            ValueChanged("ValidationRuleID", _ValidationRuleID, Value)
            _ValidationRuleID = Value
            ' Only the event depends on _bSuppressDirty; the field and ValueChanged are updated
            ' even while it is set.
            If Not _bSuppressDirty Then RaiseEvent ValidationRuleIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Database table name this validation rule applies to
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Database table name this validation rule applies to", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TableName")> _
    <System.ComponentModel.Description("Database table name this validation rule applies to"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(ByVal Value As String)
            ' In VB string comparison Nothing equals an empty string, so Nothing is ignored while
            ' the field is empty; otherwise Value.Length throws.
            If _TableName = Value Then Exit Property
            ' The 50-character limit applies to the value as passed, before Trim; a 51-character
            ' value ending in a space is rejected even though 50 characters would be stored.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' The field keeps the trimmed text, so assigning " X" when "X" is stored is unequal
            ' and goes through ValueChanged again.
            ValueChanged("TableName", _TableName, Value)
            _TableName = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent TableNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Field name this validation rule applies to
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name this validation rule applies to", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName")> _
    <System.ComponentModel.Description("Field name this validation rule applies to"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal Value As String)
            If _FieldName = Value Then Exit Property
            ' Same rules as TableName with a 500-character limit measured before Trim.
            If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("FieldName", _FieldName, Value)
            _FieldName = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' ] delimited string of compares that need to return true in order for the autoaction to be performed. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autoaction to be performed. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares")> _
    <System.ComponentModel.Description("] delimited string of compares that need to return true in order for the autoaction to be performed. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue."), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property ConditionalCompares() As String
        Get
            Return _ConditionalCompares
        End Get
        Set(ByVal Value As String)
            ' No length check here; the column attribute gives MaxLength -1, so only the database
            ' bounds the text. Trim removes only outer spaces, not spaces inside the delimited
            ' parts.
            If _ConditionalCompares = Value Then Exit Property
            ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
            _ConditionalCompares = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The error message for something failing this validation rule
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The error message for something failing this validation rule", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ErrorMessage")> _
    <System.ComponentModel.Description("The error message for something failing this validation rule"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property ErrorMessage() As String
        Get
            Return _ErrorMessage
        End Get
        Set(ByVal Value As String)
            If _ErrorMessage = Value Then Exit Property
            ' Same rules as TableName with a 255-character limit measured before Trim.
            If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("ErrorMessage", _ErrorMessage, Value)
            _ErrorMessage = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent ErrorMessageChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The user that created this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Description("The user that created this record"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Exit Property
            ' Integer user IDs are stored as given, with no range check and no trim; 0 is the
            ' unset default.
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The date/time this record was created
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Description("The date/time this record was created"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate = Value Then Exit Property
            ' Dates are stored untouched, with no conversion between local time and UTC;
            ' DateTime.MinValue is the unset default.
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The last user to modify this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Description("The last user to modify this record"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The last date/time this record was modified
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Description("The last date/time this record was modified"), _
    System.ComponentModel.Category("Database Fields")> _
    Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region

#Region " Clear / Dispose "

    ''' <summary>
    ''' iDispose implementation for this class's data
    ''' </summary>
    ''' <param name="disposing">If True, dispose set fields and call other object dispose methods; If False it is being called from the Class Finalizer therefore only set fields to nothing to conserve processing time</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposes first. Clearing _GlobalClass afterwards makes GlobalClass return the
        ' shared instance instead of Nothing.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
