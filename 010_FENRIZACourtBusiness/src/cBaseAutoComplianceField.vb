' Holds one row's column values for the automatic-compliance field table and reports every real
' change to them. Each column setter follows the same sequence. It exits early when the value is
' unchanged, then hands the column name with the old and new values to ValueChanged. It then
' stores the value and raises that column's event, unless _bSuppressDirty is set. The constructors
' can attach a per-instance cGlobal and database. When none is attached, GlobalClass falls back to
' the shared globals, and Dispose clears the per-instance global again.
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo

<Serializable()> _
<FENRIZATableInfo("tblAutoComplianceField", "Contains information related to auto generating compliances.", FENRIZATableInfo.eClassType.FENRIZATable, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoComplianceField", CollectionClassName:="cAutoComplianceFields", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
 <Category("Foreign Parents"), _
  Description("Contains information related to auto generating compliances. - Individual Row Class for the tblAutoComplianceField Table")> _
Public MustInherit Class cBaseAutoComplianceField
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing unless a constructor received a cGlobal other than GlobalsShared. GlobalClass
    ''' treats Nothing here as a signal to use the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    'these are the variables that will hold our column data
    Protected _AutoComplianceFieldID As Integer = Nothing
    ''' <summary>
    ''' Assigning Nothing to a value type gives its default, so the Integer and Short fields start
    ''' at 0. Because the setters compare against that default, setting 0 on a fresh object neither
    ''' calls ValueChanged nor raises an event.
    ''' </summary>
    Protected _CourtTypeID As Integer = Nothing
    Protected _CaseTypeID As Integer = Nothing
    ''' <summary>
    ''' The string fields start as empty text, not Nothing. This matches the setters, which turn an
    ''' assigned Nothing into empty text, so the equality checks never compare against Nothing.
    ''' </summary>
    Protected _FieldTableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _ConditionalCompares As String = String.Empty
    Protected _ComplianceTypeID As Integer = Nothing
    Protected _AddType As Short = Nothing
    Protected _CreateByUserID As Integer = Nothing
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue. A new object therefore holds that value
    ''' until a row is loaded or a date is set, whatever default the database column declares.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = Nothing
    Protected _ModifyDate As Date = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Per-instance globals take precedence. Once Dispose clears the field, or when the
            ' parameterless constructor was used, this property returns GlobalsShared.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region "Constructors"
    '---------------------------------------------------------------------------
    '   Procedure:      New
    '   Decription:     Initializes the object.
    '---------------------------------------------------------------------------
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' pDB is passed to the base constructor before the checks below, so the base is set up
        ' before this class records anything.
        MyBase.New(pDB)
        ' The shared instance is never stored here, so holding the field would add nothing over
        ' the fallback in GlobalClass. Nothing is ignored in the same way.
        If (pGlobal Is Nothing = False AndAlso pGlobal Is GlobalsShared = False) Then _GlobalClass = pGlobal
        ' _DB_ is written only for a non-null database other than DataBaseShared. Passing the
        ' shared database or Nothing leaves _DB_ as the base constructor left it.
        If (pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing) Then _DB_ = pDB
        ' Init runs last, after the global and database have been recorded.
        Init()
    End Sub
    '---------------------------------------------------------------------------
    '   Procedure:      New
    '   Decription:     Initializes the object.
    '---------------------------------------------------------------------------
    Public Sub New()
        ' No per-instance global or database is recorded here, so GlobalClass resolves to
        ' GlobalsShared.
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Overrides Methods"
    Public Overrides Sub Init()
        ' The base Init runs first, so the _HasChildTable assignment below overrides whatever the
        ' base set.
        MyBase.Init()

        _HasChildTable = False
    End Sub
#End Region

#Region "Relation Property(ies)"

    ''' <summary>
    ''' Represents the cAutoComplianceFields collection that contains this cAutoComplianceField.
    ''' </summary>
    <Browsable(False), Bindable(False), ListBindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentAutoComplianceFields() As cAutoComplianceFields
        Get
            ' CType returns Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when the parent is some other collection type.
            Return CType(ParentCollection, cAutoComplianceFields)
        End Get
    End Property

    Public Overrides Property ID() As Integer
        Get
            Return _AutoComplianceFieldID
        End Get
        Set(ByVal nValue As Integer)
            ' Unlike the AutoComplianceFieldID setter, this writes the key field directly. It
            ' skips the equality check, ValueChanged and the AutoComplianceFieldIDChanged event.
            _AutoComplianceFieldID = nValue
        End Set
    End Property

#End Region

#Region "Column Change Events"
    ''' <summary>
    ''' Each event below is raised only after its field holds the new value, so handlers read the
    ''' updated property. No event fires when the value is unchanged or while _bSuppressDirty is
    ''' True.
    ''' </summary>
    <Description("Event fired when the value in the ""AutoComplianceFieldID"" property changes."), Category("Field Change Events")> _
    Public Event AutoComplianceFieldIDChanged As EventHandler
    <Description("Event fired when the value in the ""CourtTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As EventHandler
    <Description("Event fired when the value in the ""CaseTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CaseTypeIDChanged As EventHandler
    <Description("Event fired when the value in the ""FieldTableName"" property changes."), Category("Field Change Events")> _
    Public Event FieldTableNameChanged As EventHandler
    <Description("Event fired when the value in the ""FieldName"" property changes."), Category("Field Change Events")> _
    Public Event FieldNameChanged As EventHandler
    <Description("Event fired when the value in the ""ConditionalCompares"" property changes."), Category("Field Change Events")> _
    Public Event ConditionalComparesChanged As EventHandler
    <Description("Event fired when the value in the ""ComplianceTypeID"" property changes."), Category("Field Change Events")> _
    Public Event ComplianceTypeIDChanged As EventHandler
    <Description("Event fired when the value in the ""AddType"" property changes."), Category("Field Change Events")> _
    Public Event AddTypeChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#Region "Column Properties"

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoComplianceFieldID")> _
    <Category("Database Fields"), Description("Primary Key")> _
            Public Overridable Property AutoComplianceFieldID() As Integer
        Get
            Return _AutoComplianceFieldID
        End Get
        Set(ByVal nValue As Integer)
            ' The early exit means assigning the current value is a no-op, with no ValueChanged
            ' call and no event.
            If _AutoComplianceFieldID = nValue Then Exit Property
            ' ValueChanged receives the old value before the field is overwritten. It is called
            ' even when _bSuppressDirty is True; that flag gates only the event below.
            ValueChanged("AutoComplianceFieldID", _AutoComplianceFieldID, nValue)
            _AutoComplianceFieldID = nValue

            ' _bSuppressDirty silences only the event. The new value is stored either way.
            If _bSuppressDirty = False Then
                RaiseEvent AutoComplianceFieldIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
    <Category("Database Fields"), Description("CourtTypeID for which this record is applicable.")> _
            Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal nValue As Integer)
            If _CourtTypeID = nValue Then Exit Property
            ValueChanged("CourtTypeID", _CourtTypeID, nValue)
            _CourtTypeID = nValue

            If _bSuppressDirty = False Then
                RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID")> _
    <Category("Database Fields"), Description("CaseTypeID for which this record is applicable.")> _
            Public Overridable Property CaseTypeID() As Integer
        Get
            Return _CaseTypeID
        End Get
        Set(ByVal nValue As Integer)
            If _CaseTypeID = nValue Then Exit Property
            ValueChanged("CaseTypeID", _CaseTypeID, nValue)
            _CaseTypeID = nValue

            If _bSuppressDirty = False Then
                RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Database Table Name that the Auto Compliance system should watch, set FieldName also", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName")> _
    <Category("Database Fields"), Description("Database Table Name that the Auto Compliance system should watch, set FieldName also")> _
            Public Overridable Property FieldTableName() As String
        Get
            Return _FieldTableName
        End Get
        Set(ByVal nValue As String)
            ' Nothing becomes empty text before any comparison, so assigning Nothing to an empty
            ' field exits with no change.
            If nValue Is Nothing Then nValue = String.Empty
            ' The comparison uses the untrimmed input. If the field holds "tblCase" and " tblCase
            ' " is assigned, the check fails. ValueChanged and the event then run, even though the
            ' stored text ends up "tblCase" again.
            If _FieldTableName = nValue Then Exit Property

            ' The limit is checked before trimming. A 52-character input made of 50 characters
            ' plus two padding spaces throws, even though the trimmed text would fit.
            If nValue.Length > 50 Then
                ' The exception carries the rejected text, the 50 limit, the table name and the
                ' setter's own method name. The field is left untouched because nothing has been
                ' assigned yet.
                Throw New MaxLengthExceededException(nValue, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
            End If

            ' ValueChanged is given the untrimmed input, while the field below stores the trimmed
            ' form. The two can therefore differ by leading or trailing spaces.
            ValueChanged("FieldTableName", _FieldTableName, nValue)
            _FieldTableName = nValue.Trim()

            If _bSuppressDirty = False Then
                RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name to monitor for AutoCompliance, set along with FieldTableName", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName")> _
    <Category("Database Fields"), Description("Field name to monitor for AutoCompliance, set along with FieldTableName")> _
            Public Overridable Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal nValue As String)
            ' The same rules as FieldTableName apply here: an untrimmed comparison, Nothing
            ' treated as empty text, and the length limit (500) tested before trimming.
            If nValue Is Nothing Then nValue = String.Empty
            If _FieldName = nValue Then Exit Property

            If nValue.Length > 500 Then
                ' As with FieldTableName, the exception is raised before ValueChanged or any
                ' assignment, so a rejected value leaves the old text in place.
                Throw New MaxLengthExceededException(nValue, 500, GetTableName, MethodInfo.GetCurrentMethod().Name)
            End If

            ValueChanged("FieldName", _FieldName, nValue)
            ' Trimming happens only at storage time, after ValueChanged has seen the raw input.
            _FieldName = nValue.Trim()

            If _bSuppressDirty = False Then
                RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute declares MaxLength -1. This setter applies no length check, unlike
    ''' FieldTableName and FieldName, so text of any length is accepted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the autoCompliance object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares")> _
    <Category("Database Fields"), Description("] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the autoCompliance object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().")> _
            Public Overridable Property ConditionalCompares() As String
        Get
            Return _ConditionalCompares
        End Get
        Set(ByVal nValue As String)
            ' Nothing is normalized to empty text. The equality check below is again on the
            ' untrimmed input, so a padded copy of the current text still counts as a change.
            If nValue Is Nothing Then nValue = String.Empty
            If _ConditionalCompares = nValue Then Exit Property
            ValueChanged("ConditionalCompares", _ConditionalCompares, nValue)
            ' Only leading and trailing whitespace is trimmed. The delimited content inside the
            ' string is stored exactly as given, with no parsing or validation here.
            _ConditionalCompares = nValue.Trim()

            If _bSuppressDirty = False Then
                RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblComplianceType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ComplianceTypeID")> _
    <Category("Database Fields"), Description("ID from tblComplianceType to which this record is related.")> _
            Public Overridable Property ComplianceTypeID() As Integer
        Get
            Return _ComplianceTypeID
        End Get
        Set(ByVal nValue As Integer)
            If _ComplianceTypeID = nValue Then Exit Property
            ValueChanged("ComplianceTypeID", _ComplianceTypeID, nValue)
            _ComplianceTypeID = nValue

            If _bSuppressDirty = False Then
                RaiseEvent ComplianceTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description lists 0, 1 and 2, but the setter accepts any Short value without range
    ''' checking.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="AddType")> _
    <Category("Database Fields"), Description("Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists")> _
            Public Overridable Property AddType() As Short
        Get
            Return _AddType
        End Get
        Set(ByVal nValue As Short)
            ' A fresh object already holds 0, so assigning 0 before any other value raises no
            ' AddTypeChanged event.
            If _AddType = nValue Then Exit Property
            ValueChanged("AddType", _AddType, nValue)
            _AddType = nValue

            If _bSuppressDirty = False Then
                RaiseEvent AddTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue "((0))" describes the database column default. The in-memory field also starts
    ''' at 0 because of its Nothing initializer.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), Description("Party ID that created this record")> _
            Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal nValue As Integer)
            If _CreateByUserID = nValue Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, nValue)
            _CreateByUserID = nValue

            If _bSuppressDirty = False Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getdate() default applies on the database side. In memory, CreateDate reads
    ''' Date.MinValue until it is assigned or loaded.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields"), Description("The date/time this record was created.")> _
            Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal nValue As Date)
            ' Date.Equals compares tick counts, so two dates that differ only in Kind count as
            ' equal and exit early.
            If _CreateDate.Equals(nValue) Then Exit Property
            ValueChanged("CreateDate", _CreateDate, nValue)
            _CreateDate = nValue

            If _bSuppressDirty = False Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), Description("Party ID that last modified this record.")> _
            Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal nValue As Integer)
            If _ModifyByUserID = nValue Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, nValue)
            _ModifyByUserID = nValue

            If _bSuppressDirty = False Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreateDate, this starts at Date.MinValue in memory and relies on the database default
    ''' only when no value is written.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields"), Description("The last date/time this record was modified.")> _
            Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal nValue As Date)
            ' The comparison is exact to the tick, so reassigning the same instant is a no-op,
            ' while any later time raises ModifyDateChanged.
            If _ModifyDate.Equals(nValue) Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, nValue)
            _ModifyDate = nValue

            If _bSuppressDirty = False Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


#End Region

#Region "Dispose Code"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs first. After that, clearing _GlobalClass makes GlobalClass return
        ' GlobalsShared for any later reads.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
#End Region
End Class
