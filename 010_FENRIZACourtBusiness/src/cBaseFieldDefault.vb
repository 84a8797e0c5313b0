Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region "Auto Generated Base Class Code for Table ""tblFieldDefault"""

''' <summary>
''' Row class for tblFieldDefault, marked Serializable and MustInherit. Every column has a
''' Protected backing field, a change event and an Overridable property. Each setter ignores an
''' unchanged value, records the change through ValueChanged, stores the value and then raises
''' the event.
''' </summary>
<System.Serializable()> _
<FENRIZATableInfo("tblFieldDefault", "Contains Default Values for fields, Lookups, links, and basically describes the behavior of various fields within the database.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cFieldDefault", CollectionClassName:="cFieldDefaults", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Contains Default Values for fields, Lookups, links, and basically describes the behavior of various fields within the database. - Individual Row Class for the tblFieldDefault Table")> _
Public MustInherit Class cBaseFieldDefault
    Inherits FENRIZABaseClassItem

#Region "Class Member Declarations"

    ' Declaration of Private Member Variables 
    ' To enable "Set Nothing" coding standards, and code as "cGlobal" type and not "cBaseGlobal"
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' New instances start at 0, empty strings and False, not at the column defaults in the
    ''' DBColumn attributes. LookupAllowNull and AvailableForForms start False here though their
    ''' columns default to 1. FieldType and LookupGroupField start empty though their columns
    ''' default to 'String' and 'LookupGroup'.
    ''' </summary>
    Protected _FieldDefaultID As Int32 = 0
    ''' <summary>
    ''' Each string field starts as String.Empty, not Nothing. Getters on a new instance therefore
    ''' return an empty string, and the &lt;&gt; check in each setter compares against real text.
    ''' </summary>
    Protected _FieldTableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _FieldQuestion As String = String.Empty
    Protected _ForeignKeyTableName As String = String.Empty
    Protected _ForeignKeyFieldName As String = String.Empty
    ''' <summary>
    ''' IsRequired, FieldReadOnly and FieldVisible start False, which matches their ((0)) column
    ''' defaults. A new instance and a new row agree on these three flags.
    ''' </summary>
    Protected _IsRequired As Boolean = False
    Protected _FieldReadOnly As Boolean = False
    Protected _FieldVisible As Boolean = False
    ''' <summary>
    ''' _DefaultValue holds the configured default for the described field as text. It is separate
    ''' from the DefaultValue argument inside each DBColumn attribute, which describes the database
    ''' column.
    ''' </summary>
    Protected _DefaultValue As String = String.Empty
    ''' <summary>
    ''' _ComboListValue allows up to 500 characters, ten times the 50 that most text columns here
    ''' allow.
    ''' </summary>
    Protected _ComboListValue As String = String.Empty
    Protected _UniqueOn As Boolean = False
    Protected _ToolTipText As String = String.Empty
    ''' <summary>
    ''' The lookup text fields from _LookupTable to _LookupSortOrder only hold names and settings.
    ''' This class never opens or queries the table they name.
    ''' </summary>
    Protected _LookupTable As String = String.Empty
    Protected _LookupColumns As String = String.Empty
    Protected _LookupValueField As String = String.Empty
    Protected _LookupDisplayField As String = String.Empty
    Protected _LookupDescriptionField As String = String.Empty
    Protected _LookupRequired As Boolean = False
    Protected _LookupAllowNull As Boolean = False
    Protected _LookupGroup As String = String.Empty
    Protected _LookupGroupField As String = String.Empty
    ''' <summary>
    ''' _LookupCaption and _LookupSortOrder allow 255 characters each, more than the 50 of the other
    ''' lookup text fields.
    ''' </summary>
    Protected _LookupCaption As String = String.Empty
    Protected _LookupSortOrder As String = String.Empty
    ''' <summary>
    ''' _MultiCaseCompareField and _MultiCaseIgnoreUpdate are independent flags. Setting one never
    ''' changes the other.
    ''' </summary>
    Protected _MultiCaseCompareField As Boolean = False
    Protected _MultiCaseIgnoreUpdate As Boolean = False
    Protected _AvailableForForms As Boolean = False
    ''' <summary>
    ''' _FieldType and _FieldFormat are checked neither against each other nor against
    ''' _DefaultValue. A date format can sit next to FieldType 'Integer' without complaint from this
    ''' class.
    ''' </summary>
    Protected _FieldType As String = String.Empty
    Protected _FieldFormat As String = String.Empty
    ''' <summary>
    ''' _FieldIdentifier is an integer kept apart from _FieldDefaultID. This class never copies one
    ''' into the other.
    ''' </summary>
    Protected _FieldIdentifier As Int32 = 0
    Protected _FieldIsAProperty As Boolean = False
    ''' <summary>
    ''' _CreateByUserID and _ModifyByUserID start at 0, which matches their ((0)) column defaults.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Assigning Nothing to a DateTime gives DateTime.MinValue, so an unset CreateDate or
    ''' ModifyDate holds that value and not a null.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Nothing
    ''' <summary>
    ''' _ValidationConditions holds formatted text with no length limit. This class stores it
    ''' without parsing or applying it.
    ''' </summary>
    Protected _ValidationConditions As String = String.Empty
    ''' <summary>
    ''' _DisplayOrder only supplies a number to order by. This class itself never sorts on it.
    ''' </summary>
    Protected _DisplayOrder As Int32 = 0
    ''' <summary>
    ''' _GridColumnName allows 150 characters, three times the 50 of the table and field name
    ''' columns.
    ''' </summary>
    Protected _GridColumnName As String = String.Empty
    ''' <summary>
    ''' Int16 matches the smallint column. See the SendToTCATS property for the codes its
    ''' description lists.
    ''' </summary>
    Protected _SendToTCATS As Int16 = 0

#End Region

#Region "Class Specific Code - Class Initialize, Load, and Dispose"

    ''' <summary>
    ''' Returns the injected global if there is one. Otherwise it falls back to
    ''' CourtDataLayer.GlobalsShared, which also happens after Dispose clears _GlobalClass.
    ''' </summary>
    ReadOnly Property GlobalClass() As Global.FENRIZA.Court.Business.cGlobal
        Get
            ' Is Nothing tests the reference only. Once a global has been injected it is returned
            ' on every call, whatever the shared global is at that moment.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                ' GlobalsShared is read again on each call and not cached in the field. Instances
                ' without an injected global see whatever the data layer returns at the time of
                ' the call.
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ' Construction with an injected database operator and optional global (for lookups) in PARAM ARRAY replacement
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB even when it is Nothing or the shared database.
        ' The check below decides only whether _DB_ is overwritten afterwards.
        MyBase.New(pDB)

        ' The shared global is never stored here. GlobalClass reaches it through its fallback
        ' instead of through a held reference, so _GlobalClass is set only for a distinct
        ' global.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            ' Keeping a distinct global lets one instance use a global other than the shared one.
            ' Dispose sets the field back to Nothing, so GlobalClass then falls back again.
            _GlobalClass = pGlobal
        End If

        ' _DB_ is replaced only by a database other than the shared one. Nothing or the shared
        ' instance leaves whatever the base constructor set.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after the database and global are assigned, so it already sees them.
        Init()
    End Sub

    ' Construction using the global database if none is supplied.
    Sub New()
        ' Relies on the base parameterless constructor, so the database and global come from
        ' the base class and the shared data layer.
        Init()
    End Sub

    ''' <summary>
    ''' Both constructors call this. MyBase.Init runs first, so the value assigned below wins
    ''' over anything the base sets.
    ''' </summary>
    Overrides Sub Init()
        MyBase.Init()

        ' tblFieldDefault rows have no child table.
        _HasChildTable = False

        ' Add any Non Standard construction stuff here, which will be executed by all constructors.
    End Sub

#End Region

#Region "Relationship Properties for TypeOfParent Fields and Lookups - These Handle the Parent to Child Relationship"

    ''' <summary>
    ''' Hidden from designers, property grids and data binding.
    ''' </summary>
    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentFieldDefaults() As cFieldDefaults
        Get
            ' CType returns Nothing when there is no parent collection. It throws
            ' InvalidCastException when the parent collection is not a cFieldDefaults.
            Return CType(ParentCollection, cFieldDefaults)
        End Get
    End Property

#End Region

#Region "ID Property Override and Standard Event Handlers for Non-Foreign Key Fields"

    ''' <summary>
    ''' Reads and writes _FieldDefaultID directly. Unlike the FieldDefaultID property, setting
    ''' ID records no change through ValueChanged and raises no FieldDefaultIDChanged event.
    ''' </summary>
    Overrides Property ID() As Integer
        Get
            ' ID and FieldDefaultID read the same backing field, so both always return the same
            ' number.
            Return _FieldDefaultID
        End Get
        Set(ByVal Value As Integer)
            ' Worked example: with FieldDefaultID at 3, writing 7 through ID makes FieldDefaultID
            ' read 7 with nothing recorded. Setting FieldDefaultID to 7 would instead call
            ' ValueChanged with 3 and 7 and raise FieldDefaultIDChanged.
            _FieldDefaultID = Value
        End Set
    End Property

    ''' <summary>
    ''' Each event below is raised only by its own property setter. It fires only when the new
    ''' value differs from the stored one, and never while _bSuppressDirty is set.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldDefaultID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldDefaultIDChanged As EventHandler

    ''' <summary>
    ''' Every event here is raised with the row itself as sender and EventArgs.Empty as arguments. A
    ''' handler that needs the old value must have kept it beforehand, because the event carries
    ''' none.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldTableName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldTableNameChanged As EventHandler

    ''' <summary>
    ''' RaiseEvent calls handlers synchronously inside the setter. An exception thrown by a
    ''' FieldNameChanged handler leaves the FieldName assignment after the new value is already
    ''' stored.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldNameChanged As EventHandler

    ''' <summary>
    ''' A handler that assigns FieldQuestion again re-enters the setter. Assigning the value just
    ''' stored stops at the comparison, so this does not loop.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldQuestion"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldQuestionChanged As EventHandler

    ''' <summary>
    ''' ForeignKeyTableName and ForeignKeyFieldName raise separate events. Changing both gives two
    ''' notifications, one per assignment, in the order the caller sets them.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ForeignKeyTableName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event ForeignKeyTableNameChanged As EventHandler

    ''' <summary>
    ''' No event fires when a value over 50 characters is rejected, because the throw comes before
    ''' assignment and before RaiseEvent.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ForeignKeyFieldName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event ForeignKeyFieldNameChanged As EventHandler

    ''' <summary>
    ''' Setting IsRequired to True twice raises IsRequiredChanged once. The second call finds no
    ''' difference and returns.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""IsRequired"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event IsRequiredChanged As EventHandler

    ''' <summary>
    ''' FieldReadOnlyChanged reports the stored flag only. Neither the flag nor the event makes this
    ''' object read-only.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldReadOnly"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldReadOnlyChanged As EventHandler

    ''' <summary>
    ''' While _bSuppressDirty is True the FieldVisible setter still stores and records the new
    ''' value. Handlers subscribed to FieldVisibleChanged simply hear nothing about changes made in
    ''' that window.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldVisible"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldVisibleChanged As EventHandler

    ''' <summary>
    ''' DefaultValueChanged says nothing about FieldType. A handler that needs both must read
    ''' FieldType itself.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""DefaultValue"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event DefaultValueChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ComboListValue"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event ComboListValueChanged As EventHandler

    ''' <summary>
    ''' UniqueOnChanged reports the flag only. No uniqueness check runs when it fires.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""UniqueOn"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event UniqueOnChanged As EventHandler

    ''' <summary>
    ''' ToolTipTextChanged can follow a value of any length, since the ToolTipText setter has no
    ''' limit to reject it.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ToolTipText"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event ToolTipTextChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupTable"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupTableChanged As EventHandler

    ''' <summary>
    ''' LookupColumnsChanged fires after the trimmed serialized text is stored. A handler that
    ''' deserializes it reads the trimmed form.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""LookupColumns"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupColumnsChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupValueField"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupValueFieldChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupDisplayField"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupDisplayFieldChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupDescriptionField"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupDescriptionFieldChanged As EventHandler

    ''' <summary>
    ''' LookupRequiredChanged and LookupAllowNullChanged are separate. Setting both flags in one
    ''' step raises both events.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""LookupRequired"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupRequiredChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupAllowNull"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupAllowNullChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupGroup"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupGroupChanged As EventHandler

    ''' <summary>
    ''' LookupGroupFieldChanged is raised even when the new value equals the column default
    ''' 'LookupGroup', as long as the stored value differed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""LookupGroupField"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupGroupFieldChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupCaption"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupCaptionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LookupSortOrder"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupSortOrderChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""MultiCaseCompareField"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event MultiCaseCompareFieldChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""MultiCaseIgnoreUpdate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event MultiCaseIgnoreUpdateChanged As EventHandler

    ''' <summary>
    ''' On a new instance, setting AvailableForForms to True raises AvailableForFormsChanged,
    ''' because the field starts False.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""AvailableForForms"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event AvailableForFormsChanged As EventHandler

    ''' <summary>
    ''' FieldTypeChanged fires for any text that differs from the stored value, including text that
    ''' names none of the five listed types.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldType"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldTypeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""FieldFormat"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldFormatChanged As EventHandler

    ''' <summary>
    ''' FieldIdentifierChanged fires on any change of the integer, including a change to 0.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldIdentifier"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldIdentifierChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""FieldIsAProperty"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldIsAPropertyChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' CreateDateChanged does not fire for a new value that differs from the stored one only in
    ''' Kind, because the setter's comparison treats the two as equal.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' ValidationConditionsChanged is the only notice that the conditions text changed. This class
    ''' re-evaluates nothing when it fires.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ValidationConditions"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event ValidationConditionsChanged As EventHandler

    ''' <summary>
    ''' DisplayOrderChanged fires once per setter call that changes the number. Reordering several
    ''' rows raises one event on each row changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""DisplayOrder"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event DisplayOrderChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""GridColumnName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event GridColumnNameChanged As EventHandler

    ''' <summary>
    ''' SendToTCATSChanged fires for any Int16 change, including codes outside the listed 0 to 4.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SendToTCATS"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
   Public Event SendToTCATSChanged As EventHandler

#End Region

#Region "FieldDefaultID Property "

    ''' <summary>
    ''' For int, bit, smallint and datetime columns, MaxLength is the column's byte size (4, 1,
    ''' 2, 8), not a character limit. Those setters therefore have no length check.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
                      Description:="Primary key ID for tblFieldDefault", _
                      MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FieldDefaultID")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Primary key ID for tblFieldDefault")> _
    Public Overridable Property FieldDefaultID() As Int32
        Get
            Return _FieldDefaultID
        End Get
        Set(ByVal value As Int32)
            ' Setter order for every property: ignore an unchanged value, call ValueChanged
            ' with the old and new values, assign, then raise the event. Because ValueChanged
            ' runs before the assignment, an exception there leaves the old value in place.
            ' While _bSuppressDirty is set the change is still recorded; only the event is
            ' withheld.
            If _FieldDefaultID <> value Then
                ' The literal "FieldDefaultID" matches the ColumnName in the DBColumn attribute
                ' above. Every setter in this class passes its own column name to ValueChanged in
                ' the same way.
                ValueChanged("FieldDefaultID", _FieldDefaultID, value)
                _FieldDefaultID = value
                ' Handlers run after the assignment, so reading FieldDefaultID inside a handler
                ' returns the new value.
                If Not _bSuppressDirty Then RaiseEvent FieldDefaultIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldTableName Property "

    ''' <summary>
    ''' FieldTableName is a varchar(50) AnsiString column with no column default. The same
    ''' description text appears in both DBColumn and ComponentModel.Description, so designers show
    ''' what the column metadata says.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Table Name the field Belongs to", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Table Name the field Belongs to")> _
    Public Overridable Property FieldTableName() As String
        Get
            ' Returns the trimmed text the setter stored, or an empty string when nothing has been
            ' set or loaded.
            Return _FieldTableName
        End Get
        Set(ByVal value As String)
            ' Under VB string comparison Nothing equals an empty string, so assigning Nothing
            ' to an empty field does nothing. Assigning Nothing to a non-empty field throws
            ' NullReferenceException at value.Length before anything is recorded.
            If _FieldTableName <> value Then
                ' The limit is checked on the untrimmed value and before ValueChanged, so an
                ' oversized value leaves no record and no change. Example: two spaces, "abc"
                ' and 48 trailing spaces make 53 characters, so the setter throws even though
                ' the trimmed text has 3.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ' ValueChanged receives the untrimmed value while the field stores the trimmed
                ' one. The comparison above is untrimmed too. Setting "Case " over a stored
                ' "Case" therefore records a change and raises the event, yet the stored text
                ' stays "Case".
                ValueChanged("FieldTableName", _FieldTableName, value)
                ' Text set through these properties never keeps leading or trailing
                ' whitespace.
                _FieldTableName = value.Trim

                ' The event is raised after the trim, so a handler sees the stored, trimmed
                ' FieldTableName and not the text the caller passed.
                If Not _bSuppressDirty Then RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldName Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Field Name from within the table this fielddefault belongs to.", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Field Name from within the table this fielddefault belongs to.")> _
    Public Overridable Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal value As String)
            ' Compares the incoming text with the trimmed stored text. Re-setting a value that
            ' carries outer spaces passes this check each time, as described at FieldTableName.
            If _FieldName <> value Then
                ' Same 50-character limit as FieldTableName, counted before trimming.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ' Worked example: setting a tab, "County" and a newline (8 characters) passes the
                ' 50-character limit. ValueChanged receives all 8 characters, and the field then
                ' stores the 6 characters of "County".
                ValueChanged("FieldName", _FieldName, value)
                ' String.Trim removes all leading and trailing white-space characters, including
                ' tabs and line breaks, not just spaces.
                _FieldName = value.Trim

                If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldQuestion Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Question Text for Field", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldQuestion")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Question Text for Field")> _
    Public Overridable Property FieldQuestion() As String
        Get
            Return _FieldQuestion
        End Get
        Set(ByVal value As String)
            If _FieldQuestion <> value Then
                ' GetCurrentMethod.Name inside a property setter gives the accessor's name, here
                ' "set_FieldQuestion". That name is what the exception receives to identify the
                ' column.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("FieldQuestion", _FieldQuestion, value)
                ' The trimmed question text is what getters return and handlers see. A
                ' 50-character question with two trailing spaces is stored as 48 characters.
                _FieldQuestion = value.Trim

                If Not _bSuppressDirty Then RaiseEvent FieldQuestionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "ForeignKeyTableName Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Foreign Key Table Name", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ForeignKeyTableName")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Foreign Key Table Name")> _
    Public Overridable Property ForeignKeyTableName() As String
        Get
            Return _ForeignKeyTableName
        End Get
        Set(ByVal value As String)
            If _ForeignKeyTableName <> value Then
                ' The limit of 50 matches the MaxLength in this column's DBColumn attribute.
                ' Changing one without the other lets the setter and the column metadata disagree.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("ForeignKeyTableName", _ForeignKeyTableName, value)
                ' Trimming before storing means "tblCase" and " tblCase " end up stored as the
                ' same text, though setting the second over the first still counts as a change.
                _ForeignKeyTableName = value.Trim

                If Not _bSuppressDirty Then RaiseEvent ForeignKeyTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "ForeignKeyFieldName Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Foreign Key Field Name", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ForeignKeyFieldName")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Foreign Key Field Name")> _
    Public Overridable Property ForeignKeyFieldName() As String
        Get
            Return _ForeignKeyFieldName
        End Get
        Set(ByVal value As String)
            If _ForeignKeyFieldName <> value Then
                ' Worked example: a 51-character foreign key field name throws here. The stored
                ' value, the change record and the event all stay untouched.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("ForeignKeyFieldName", _ForeignKeyFieldName, value)
                _ForeignKeyFieldName = value.Trim

                If Not _bSuppressDirty Then RaiseEvent ForeignKeyFieldNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "IsRequired Property "

    ''' <summary>
    ''' Boolean, integer and date setters do no trimming and no length check. They keep the same
    ''' record, assign, then raise order.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Consider this a required field.", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IsRequired")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Consider this a required field.")> _
    Public Overridable Property IsRequired() As Boolean
        Get
            ' Returns False on a new instance until a row is loaded or the flag is set.
            Return _IsRequired
        End Get
        Set(ByVal value As Boolean)
            If _IsRequired <> value Then
                ' Worked example: setting True over False calls ValueChanged with False and True,
                ' then stores True and raises IsRequiredChanged.
                ValueChanged("IsRequired", _IsRequired, value)
                _IsRequired = value
                If Not _bSuppressDirty Then RaiseEvent IsRequiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldReadOnly Property "

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Consider this a read only field.", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FieldReadOnly")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Consider this a read only field.")> _
    Public Overridable Property FieldReadOnly() As Boolean
        Get
            ' Returns the flag as stored. No getter in this class consults it before allowing a
            ' write.
            Return _FieldReadOnly
        End Get
        Set(ByVal value As Boolean)
            If _FieldReadOnly <> value Then
                ' Boolean values go to ValueChanged unconverted, in the same old-then-new order
                ' used for strings.
                ValueChanged("FieldReadOnly", _FieldReadOnly, value)
                _FieldReadOnly = value
                If Not _bSuppressDirty Then RaiseEvent FieldReadOnlyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldVisible Property "

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Consider this should be visible on a Admin Edit Grid", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FieldVisible")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Consider this should be visible on a Admin Edit Grid")> _
    Public Overridable Property FieldVisible() As Boolean
        Get
            ' FieldVisible's column default is 0, the same as the initial False here.
            Return _FieldVisible
        End Get
        Set(ByVal value As Boolean)
            If _FieldVisible <> value Then
                ValueChanged("FieldVisible", _FieldVisible, value)
                _FieldVisible = value
                If Not _bSuppressDirty Then RaiseEvent FieldVisibleChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "DefaultValue Property "

    ''' <summary>
    ''' Stored as text of up to 50 characters whatever FieldType holds. The setter does not
    ''' check that the text fits that type.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="What should the Default Value of this be?", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultValue")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("What should the Default Value of this be?")> _
    Public Overridable Property DefaultValue() As String
        Get
            ' Returns the default as trimmed text. Callers convert it to the type named in
            ' FieldType themselves.
            Return _DefaultValue
        End Get
        Set(ByVal value As String)
            ' Worked example: with DefaultValue "42", setting "42" does nothing, while setting "
            ' 42" records a change, stores "42" and raises DefaultValueChanged.
            If _DefaultValue <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("DefaultValue", _DefaultValue, value)
                _DefaultValue = value.Trim

                If Not _bSuppressDirty Then RaiseEvent DefaultValueChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "ComboListValue Property "

    ''' <summary>
    ''' ComboListValue is varchar(500), so its limit is ten times that of the name columns.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Combo style list for this dropdown", _
                      MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComboListValue")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Combo style list for this dropdown")> _
    Public Overridable Property ComboListValue() As String
        Get
            Return _ComboListValue
        End Get
        Set(ByVal value As String)
            If _ComboListValue <> value Then
                ' Limit is 500 characters here, counted before trimming.
                If value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("ComboListValue", _ComboListValue, value)
                ' Worked example: a 500-character list ending in ten spaces passes the limit and
                ' is stored as 490 characters. A 505-character list throws even if its last ten
                ' characters are spaces.
                _ComboListValue = value.Trim

                If Not _bSuppressDirty Then RaiseEvent ComboListValueChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "UniqueOn Property "

    ''' <summary>
    ''' The setter only stores the flag; nothing in this class checks values for uniqueness.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="This field should always be unique for the table", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UniqueOn")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("This field should always be unique for the table")> _
    Public Overridable Property UniqueOn() As Boolean
        Get
            ' Returns the stored flag. Any uniqueness rule it implies is left to code outside this
            ' class.
            Return _UniqueOn
        End Get
        Set(ByVal value As Boolean)
            If _UniqueOn <> value Then
                ' Recorded through ValueChanged like every other flag, so a change to UniqueOn is
                ' tracked as a change to this row.
                ValueChanged("UniqueOn", _UniqueOn, value)
                _UniqueOn = value
                If Not _bSuppressDirty Then RaiseEvent UniqueOnChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "ToolTipText Property "

    ''' <summary>
    ''' MaxLength -1 marks an unlimited varchar column. The ToolTipText, LookupColumns and
    ''' ValidationConditions setters therefore have no length check.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Text to Display on a Tooltip about this field", _
                      MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ToolTipText")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Text to Display on a Tooltip about this field")> _
    Public Overridable Property ToolTipText() As String
        Get
            ' Returns the trimmed tooltip text, or an empty string when none was set.
            Return _ToolTipText
        End Get
        Set(ByVal value As String)
            If _ToolTipText <> value Then
                ' No length check precedes this call, so ValueChanged can receive text of any
                ' length for ToolTipText.
                ValueChanged("ToolTipText", _ToolTipText, value)
                _ToolTipText = value.Trim

                If Not _bSuppressDirty Then RaiseEvent ToolTipTextChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupTable Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Table to Pull Lookup data from, ie tblLookup, tblCharge, etc", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupTable")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Table to Pull Lookup data from, ie tblLookup, tblCharge, etc")> _
    Public Overridable Property LookupTable() As String
        Get
            ' Returns the lookup table name as trimmed text. Nothing here checks that the table
            ' exists.
            Return _LookupTable
        End Get
        Set(ByVal value As String)
            If _LookupTable <> value Then
                ' The limit of 50 applies to the table name as given, spaces included.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupTable", _LookupTable, value)
                _LookupTable = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupTableChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupColumns Property "

    ''' <summary>
    ''' Serialized data set here is trimmed like any other text, so outer whitespace in it is
    ''' not kept.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Contains FENRIZA Columns Collection Serialized Data for Lookups", _
                      MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupColumns")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Contains FENRIZA Columns Collection Serialized Data for Lookups")> _
    Public Overridable Property LookupColumns() As String
        Get
            Return _LookupColumns
        End Get
        Set(ByVal value As String)
            ' Compares against the stored trimmed text. Setting the same serialized data with a
            ' trailing newline therefore counts as a change on every call.
            If _LookupColumns <> value Then
                ValueChanged("LookupColumns", _LookupColumns, value)
                ' Worked example: serialized text with a leading space is stored without it, so a
                ' later read returns one character fewer than was set.
                _LookupColumns = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupColumnsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupValueField Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Value Field used to Link destination field with Lookup", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupValueField")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Value Field used to Link destination field with Lookup")> _
    Public Overridable Property LookupValueField() As String
        Get
            ' Returns the trimmed value field name used to link the described field with its
            ' lookup.
            Return _LookupValueField
        End Get
        Set(ByVal value As String)
            If _LookupValueField <> value Then
                ' Worked example: a 50-character name passes, and 51 throws before anything is
                ' recorded.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupValueField", _LookupValueField, value)
                _LookupValueField = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupValueFieldChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupDisplayField Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Display field used for Text boxes", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupDisplayField")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Display field used for Text boxes")> _
    Public Overridable Property LookupDisplayField() As String
        Get
            ' Returns the trimmed display field name. It is stored independently of
            ' LookupDescriptionField.
            Return _LookupDisplayField
        End Get
        Set(ByVal value As String)
            If _LookupDisplayField <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupDisplayField", _LookupDisplayField, value)
                _LookupDisplayField = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupDisplayFieldChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupDescriptionField Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Description Field Used for Labels", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupDescriptionField")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Description Field Used for Labels")> _
    Public Overridable Property LookupDescriptionField() As String
        Get
            ' Returns the trimmed description field name, or an empty string when none is set.
            Return _LookupDescriptionField
        End Get
        Set(ByVal value As String)
            If _LookupDescriptionField <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupDescriptionField", _LookupDescriptionField, value)
                _LookupDescriptionField = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupDescriptionFieldChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupRequired Property "

    ''' <summary>
    ''' Only stores the flag; this class does not check entries against the lookup.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Required as in, entry MUST be something in the lookup", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="LookupRequired")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Required as in, entry MUST be something in the lookup")> _
    Public Overridable Property LookupRequired() As Boolean
        Get
            ' Returns the stored flag only. No lookup is consulted when it is read.
            Return _LookupRequired
        End Get
        Set(ByVal value As Boolean)
            If _LookupRequired <> value Then
                ' Setting LookupRequired does not change LookupAllowNull. Each flag is stored and
                ' recorded on its own.
                ValueChanged("LookupRequired", _LookupRequired, value)
                _LookupRequired = value
                If Not _bSuppressDirty Then RaiseEvent LookupRequiredChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupAllowNull Property "

    ''' <summary>
    ''' The column default is 1, but a new instance holds False until loaded or set.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Blank/Null is allowed or not", _
                      MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="LookupAllowNull")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Blank/Null is allowed or not")> _
    Public Overridable Property LookupAllowNull() As Boolean
        Get
            ' A row loaded from the database can return True here while a new instance returns
            ' False, because of the differing defaults.
            Return _LookupAllowNull
        End Get
        Set(ByVal value As Boolean)
            If _LookupAllowNull <> value Then
                ' Worked example: on a new instance, setting True records False to True, stores
                ' True and raises LookupAllowNullChanged.
                ValueChanged("LookupAllowNull", _LookupAllowNull, value)
                _LookupAllowNull = value
                If Not _bSuppressDirty Then RaiseEvent LookupAllowNullChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupGroup Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="If this uses tblLookup, which ""LookupGroup"" do you wish to use", _
                      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupGroup")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("If this uses tblLookup, which ""LookupGroup"" do you wish to use")> _
    Public Overridable Property LookupGroup() As String
        Get
            ' Returns the trimmed group name, or an empty string when none is set.
            Return _LookupGroup
        End Get
        Set(ByVal value As String)
            If _LookupGroup <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupGroup", _LookupGroup, value)
                ' Outer spaces in a group name are dropped, so " Courts" is stored as "Courts".
                _LookupGroup = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupGroupField Property "

    ''' <summary>
    ''' The column default is 'LookupGroup', but a new instance holds an empty string until
    ''' loaded or set.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Field in ""tblLookup"" you wish to uses for Lookup Group, LookupGroup is default", _
                      MaxLength:=50, DefaultValue:="('LookupGroup')", NativeType:="varchar", OBTS:=False, ColumnName:="LookupGroupField")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Field in ""tblLookup"" you wish to uses for Lookup Group, LookupGroup is default")> _
    Public Overridable Property LookupGroupField() As String
        Get
            ' Returns the trimmed field name. It is empty on a new instance even though the column
            ' default names 'LookupGroup'.
            Return _LookupGroupField
        End Get
        Set(ByVal value As String)
            If _LookupGroupField <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupGroupField", _LookupGroupField, value)
                ' Setting "LookupGroup" on a new instance is a real change from the empty string,
                ' so it is recorded and raises LookupGroupFieldChanged.
                _LookupGroupField = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupGroupFieldChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupCaption Property "

    ''' <summary>
    ''' LookupCaption is varchar(255). The DBColumn MaxLength and the setter's limit both use 255.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Optional Caption Displayed at top of Lookup Box (Leave Blank for ""Lookup Value"")", _
                      MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupCaption")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Optional Caption Displayed at top of Lookup Box (Leave Blank for ""Lookup Value"")")> _
    Public Overridable Property LookupCaption() As String
        Get
            Return _LookupCaption
        End Get
        Set(ByVal value As String)
            If _LookupCaption <> value Then
                ' Limit is 255 characters here, counted before trimming.
                If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupCaption", _LookupCaption, value)
                ' Worked example: 250 characters of caption plus six trailing spaces make 256 and
                ' throw. The same caption with five trailing spaces passes and is stored as 250
                ' characters.
                _LookupCaption = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupCaptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "LookupSortOrder Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Default Sort Order Fields for Lookup Box", _
                      MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupSortOrder")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Default Sort Order Fields for Lookup Box")> _
    Public Overridable Property LookupSortOrder() As String
        Get
            ' Returns the trimmed sort-order text. This class does not check that it names real
            ' fields.
            Return _LookupSortOrder
        End Get
        Set(ByVal value As String)
            If _LookupSortOrder <> value Then
                ' Limit is 255 characters here, counted before trimming.
                If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("LookupSortOrder", _LookupSortOrder, value)
                ' Sort-order text is stored trimmed, so whitespace at either end never reaches a
                ' caller.
                _LookupSortOrder = value.Trim

                If Not _bSuppressDirty Then RaiseEvent LookupSortOrderChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "MultiCaseCompareField Property "

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="This should be compared for Multi Case ops", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="MultiCaseCompareField")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("This should be compared for Multi Case ops")> _
    Public Overridable Property MultiCaseCompareField() As Boolean
        Get
            ' Returns the stored flag. This class performs no multi-case comparison itself.
            Return _MultiCaseCompareField
        End Get
        Set(ByVal value As Boolean)
            If _MultiCaseCompareField <> value Then
                ' Flags are passed to ValueChanged as Boolean values, old first, like every other
                ' column.
                ValueChanged("MultiCaseCompareField", _MultiCaseCompareField, value)
                _MultiCaseCompareField = value
                If Not _bSuppressDirty Then RaiseEvent MultiCaseCompareFieldChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "MultiCaseIgnoreUpdate Property "

    ''' <summary>
    ''' The sense is inverted: True means the field does not update the other cases in multi
    ''' select mode, and False means it does. A new instance and the column default are both
    ''' False, so updating is the default.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Flag to indicate whether or not the field represented by this record should elicit an update to all cases in multi select mode.  False = UPDATE the cases; True = DO NOT UPDATE the cases", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="MultiCaseIgnoreUpdate")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Flag to indicate whether or not the field represented by this record should elicit an update to all cases in multi select mode.  False = UPDATE the cases; True = DO NOT UPDATE the cases")> _
    Public Overridable Property MultiCaseIgnoreUpdate() As Boolean
        Get
            ' Per the column description, callers deciding whether to update all cases test Not
            ' MultiCaseIgnoreUpdate.
            Return _MultiCaseIgnoreUpdate
        End Get
        Set(ByVal value As Boolean)
            If _MultiCaseIgnoreUpdate <> value Then
                ValueChanged("MultiCaseIgnoreUpdate", _MultiCaseIgnoreUpdate, value)
                ' Storing True here marks the field as one whose change is kept out of the update
                ' of all cases in multi select mode, as the description defines.
                _MultiCaseIgnoreUpdate = value
                If Not _bSuppressDirty Then RaiseEvent MultiCaseIgnoreUpdateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "AvailableForForms Property "

    ''' <summary>
    ''' The column default is 1, but a new instance holds False until loaded or set.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Mark if the field is available for forms", _
                      MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="AvailableForForms")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Mark if the field is available for forms")> _
    Public Overridable Property AvailableForForms() As Boolean
        Get
            ' Returns False on a new instance, though a loaded row whose column took its default
            ' returns True.
            Return _AvailableForForms
        End Get
        Set(ByVal value As Boolean)
            If _AvailableForForms <> value Then
                ValueChanged("AvailableForForms", _AvailableForForms, value)
                _AvailableForForms = value
                If Not _bSuppressDirty Then RaiseEvent AvailableForFormsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldType Property "

    ''' <summary>
    ''' Free text of up to 50 characters. The setter does not restrict it to the five type names
    ''' in the description, and a new instance holds an empty string, not the column default
    ''' 'String'.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="String, Integer, Decimal, Boolean, DateTime", _
                      MaxLength:=50, DefaultValue:="('String')", NativeType:="varchar", OBTS:=False, ColumnName:="FieldType")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("String, Integer, Decimal, Boolean, DateTime")> _
    Public Overridable Property FieldType() As String
        Get
            ' Returns the stored type text, which may be empty on a new instance.
            Return _FieldType
        End Get
        Set(ByVal value As String)
            If _FieldType <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("FieldType", _FieldType, value)
                ' Only outer whitespace is removed. Letter case is kept as given, so "integer" is
                ' stored as "integer".
                _FieldType = value.Trim

                If Not _bSuppressDirty Then RaiseEvent FieldTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldFormat Property "

    ''' <summary>
    ''' The listed formats are not checked here; any text of up to 50 characters is accepted.
    ''' The number and date entries are .NET custom format strings, and 'dddd, MMMM dd, yyyy'
    ''' uses 19 of the 50 characters.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="How to format the contents of the field." & vbCrLf & _
                      "Strings/Boolean: 'Uppercase', 'Lowercase', 'First Capital' and 'Title Case'" & vbCrLf & _
                      "Numbers: '0', '0.00',  '#,##0', '#,##0.00', '$#,##0.00;($#,##0.00)' , '0%', '0.00%'" & vbCrLf & _
                      "Dates: 'M/d/yyyy', 'dddd, MMMM dd, yyyy', 'MMMM d, yyyy', 'M/d/yy', 'yyyy-MM-dd', 'd-MMM-yy', 'M.d.yyyy', 'MMM. d, yy', 'd MMMM yyyy', 'MMMM yy', 'MMM-yy', 'M/d/yyyy h:mm am/pm', 'M/d/yyyy h:mm:ss am/pm', 'h:mm am/pm', 'h:mm:ss am/pm', 'HH:mm', 'HH:mm:ss' ", _
                      MaxLength:=50, DefaultValue:="('')", NativeType:="varchar", OBTS:=False, ColumnName:="FieldFormat")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("How to format the contents of the field." & vbCrLf & _
                      "Strings/Boolean: 'Uppercase', 'Lowercase', 'First Capital' and 'Title Case'" & vbCrLf & _
                      "Numbers: '0', '0.00',  '#,##0', '#,##0.00', '$#,##0.00;($#,##0.00)' , '0%', '0.00%'" & vbCrLf & _
                      "Dates: 'M/d/yyyy', 'dddd, MMMM dd, yyyy', 'MMMM d, yyyy', 'M/d/yy', 'yyyy-MM-dd', 'd-MMM-yy', 'M.d.yyyy', 'MMM. d, yy', 'd MMMM yyyy', 'MMMM yy', 'MMM-yy', 'M/d/yyyy h:mm am/pm', 'M/d/yyyy h:mm:ss am/pm', 'h:mm am/pm', 'h:mm:ss am/pm', 'HH:mm', 'HH:mm:ss' ")> _
    Public Overridable Property FieldFormat() As String
        Get
            ' Returns the trimmed format text, or an empty string, which matches the ('') column
            ' default.
            Return _FieldFormat
        End Get
        Set(ByVal value As String)
            If _FieldFormat <> value Then
                ' The longest format listed, 'M/d/yyyy h:mm:ss am/pm', is 22 characters, so every
                ' listed entry fits well under this limit.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("FieldFormat", _FieldFormat, value)
                ' Format strings are trimmed too, so a format whose meaning depends on leading or
                ' trailing spaces cannot be stored with them.
                _FieldFormat = value.Trim

                If Not _bSuppressDirty Then RaiseEvent FieldFormatChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldIdentifier Property "

    ''' <summary>
    ''' Not an identity column, so nothing in this class generates it. A new instance holds 0
    ''' until assigned, and uniqueness is not checked here.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                      Description:="Unique Identier for the Field NOT IDENTITY", _
                      MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FieldIdentifier")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Unique Identier for the Field NOT IDENTITY")> _
    Public Overridable Property FieldIdentifier() As Int32
        Get
            ' Returns 0 on a new instance until the identifier is assigned or loaded.
            Return _FieldIdentifier
        End Get
        Set(ByVal value As Int32)
            If _FieldIdentifier <> value Then
                ' Worked example: setting 0 over 0 does nothing, and setting 12 over 0 calls
                ' ValueChanged with 0 and 12.
                ValueChanged("FieldIdentifier", _FieldIdentifier, value)
                _FieldIdentifier = value
                If Not _bSuppressDirty Then RaiseEvent FieldIdentifierChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "FieldIsAProperty Property "

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                      Description:="Indicates if the record is for a property instead of a field in a table.", _
                      MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FieldIsAProperty")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Indicates if the record is for a property instead of a field in a table.")> _
    Public Overridable Property FieldIsAProperty() As Boolean
        Get
            ' Returns the stored flag. It does not change which columns this row holds.
            Return _FieldIsAProperty
        End Get
        Set(ByVal value As Boolean)
            If _FieldIsAProperty <> value Then
                ' FieldIsAProperty changes are recorded like any other flag, with no effect on
                ' FieldTableName or FieldName.
                ValueChanged("FieldIsAProperty", _FieldIsAProperty, value)
                _FieldIsAProperty = value
                If Not _bSuppressDirty Then RaiseEvent FieldIsAPropertyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "CreateByUserID Property "

    ''' <summary>
    ''' The create and modify fields are plain settable properties. Setting them records a
    ''' change and raises an event like any other column, and nothing in this class fills them.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                      Description:="Party ID that created this record", _
                      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            ' Returns 0 on a new instance, the same as the ((0)) column default.
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            If _CreateByUserID <> value Then
                ' Worked example: setting 15 over 0 records the change and raises
                ' CreateByUserIDChanged. Setting 15 again does nothing.
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "CreateDate Property "

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                      Description:="The date/time this record was created.", _
                      MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            ' Returns DateTime.MinValue until a date is set or loaded, since the field cannot hold
            ' Nothing.
            Return _CreateDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime equality compares ticks only and ignores Kind. A new value that differs
            ' only in Kind is treated as unchanged and is neither recorded nor stored.
            If _CreateDate <> value Then
                ' Setting DateTime.MinValue over a loaded date is a real change. It is recorded
                ' and returns the field to its initial value.
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "ModifyByUserID Property "

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                      Description:="Party ID that last modified this record.", _
                      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            ' Returns 0 on a new instance, matching the ((0)) column default.
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            If _ModifyByUserID <> value Then
                ' ModifyByUserID is recorded through ValueChanged like every other column, so
                ' setting it also counts as a change to this row.
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "ModifyDate Property "

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                      Description:="The last date/time this record was modified.", _
                      MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            ' Returns DateTime.MinValue until a date is set or loaded.
            Return _ModifyDate
        End Get
        Set(ByVal value As DateTime)
            ' Same tick-only comparison as CreateDate.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                ' The DateTime is stored as given, with its Kind, and no conversion to local or
                ' universal time happens here.
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "ValidationConditions Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="Formatted text which represents the requirements for this fieldtablename/fieldname", _
                      MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ValidationConditions")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Formatted text which represents the requirements for this fieldtablename/fieldname")> _
    Public Overridable Property ValidationConditions() As String
        Get
            ' Returns the trimmed conditions text, or an empty string when none is set.
            Return _ValidationConditions
        End Get
        Set(ByVal value As String)
            If _ValidationConditions <> value Then
                ' No length check precedes this call, so conditions of any length reach
                ' ValueChanged.
                ValueChanged("ValidationConditions", _ValidationConditions, value)
                _ValidationConditions = value.Trim

                If Not _bSuppressDirty Then RaiseEvent ValidationConditionsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "DisplayOrder Property "

    ''' <summary>
    ''' Any Int32 is accepted, including negatives and duplicates of other rows' values. The
    ''' column has no default, so a new instance holds 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                      Description:="Control the order in which items are displayed when using field defaults", _
                      MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Control the order in which items are displayed when using field defaults")> _
    Public Overridable Property DisplayOrder() As Int32
        Get
            ' Returns 0 on a new instance, so unset rows share the value 0 until numbered.
            Return _DisplayOrder
        End Get
        Set(ByVal value As Int32)
            If _DisplayOrder <> value Then
                ' Worked example: setting -5 over 0 is recorded and stored like any other number.
                ValueChanged("DisplayOrder", _DisplayOrder, value)
                _DisplayOrder = value
                If Not _bSuppressDirty Then RaiseEvent DisplayOrderChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "GridColumnName Property "

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                      Description:="name of the column in a grid to which this field is related.", _
                      MaxLength:=150, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GridColumnName")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("name of the column in a grid to which this field is related.")> _
    Public Overridable Property GridColumnName() As String
        Get
            ' Returns the trimmed grid column name, or an empty string when none is set.
            Return _GridColumnName
        End Get
        Set(ByVal value As String)
            If _GridColumnName <> value Then
                ' Limit is 150 characters here, counted before trimming.
                If value.Length > 150 Then Throw New ElvaRo.MaxLengthExceededException(value, 150, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ValueChanged("GridColumnName", _GridColumnName, value)
                ' Worked example: 151 characters throw, while 150 characters ending in three
                ' spaces are stored as 147.
                _GridColumnName = value.Trim

                If Not _bSuppressDirty Then RaiseEvent GridColumnNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "SendToTCATS Property "

    ''' <summary>
    ''' The description lists codes 0 to 4. The setter accepts any Int16, so a value outside
    ''' that range is stored, recorded and raises the event like any other.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, _
                      Description:="Control how this field is used for TCATS type reporting: 0 = No Action, 1 = Citation Add/Update, 2 = Disposition Add/Update, 3 = Citation & Disposition Add/Update, 4 = Compliance Add/Update", _
                      MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="SendToTCATS")> _
    <System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Control how this field is used for TCATS type reporting: 0 = No Action, 1 = Citation Add/Update, 2 = Disposition Add/Update, 3 = Citation & Disposition Add/Update, 4 = Compliance Add/Update")> _
    Public Overridable Property SendToTCATS() As Int16
        Get
            ' Returns 0 on a new instance, the code the description names No Action.
            Return _SendToTCATS
        End Get
        Set(ByVal value As Int16)
            ' The value is already an Int16 here. A caller holding an Integer must convert it
            ' first, and CShort(40000) throws OverflowException before the setter runs.
            If _SendToTCATS <> value Then
                ValueChanged("SendToTCATS", _SendToTCATS, value)
                ' Worked example: setting 3 over 0 stores 3 and raises SendToTCATSChanged, and
                ' setting 9 does the same even though 9 is not a listed code.
                _SendToTCATS = value
                If Not _bSuppressDirty Then RaiseEvent SendToTCATSChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Disposable Interface and Finalizable Destructor"

    ' Not Disposing anything in this class that isn't also iDisposable
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' Important - call the base class 
        MyBase.Dispose(disposing)

        ' Null any objects that are children of this object.
        _GlobalClass = Nothing

    End Sub

#End Region

End Class

#End Region
