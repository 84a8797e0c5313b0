' Abstract row class for one auto-alert field settings record. It keeps each column value in a
' protected field and exposes it through an overridable property. Every setter first compares the
' new value with the stored one, then passes the old and new values to ValueChanged before
' storing, then raises that field's change event unless _bSuppressDirty is set. String setters
' with a length limit throw before anything is recorded, and they store the trimmed value. The
' constructors keep a database or global object only when it differs from the shared ones on
' CourtDataLayer, and GlobalClass falls back to the shared global when none was kept.
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.DataBase
Imports FENRIZA.SharedRemoting

<Serializable()>
<FENRIZATableInfo("tblAutoAlertField", "Contains information related to auto generating alerts.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoAlertField", CollectionClassName:="cAutoAlertFields", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)>
<System.ComponentModel.Category("Foreign Parents")>
<System.ComponentModel.Description("Contains information related to auto generating alerts. - Individual Row Class for the tblAutoAlertField Table")>
Public MustInherit Class cBaseAutoAlertField
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Stays Nothing unless the constructor received a global object other than
	''' CourtDataLayer.GlobalsShared. Read it through GlobalClass, which substitutes the shared
	''' global, rather than directly.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both AutoAlertFieldID and the overridden ID property. A value of 0 is the
    ''' initial state before a key is assigned.
    ''' </summary>
    Protected _AutoAlertFieldID As Int32 = 0
    Protected _CourtTypeID As Int32 = 0
    Protected _CaseTypeID As Int32 = 0
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing, so the first comparison in each
    ''' setter runs against an empty string.
    ''' </summary>
    Protected _FieldTableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _ConditionalCompares As String = String.Empty
    Protected _AlertTypeCode As String = String.Empty
    ''' <summary>
    ''' The AddType column description names 0, 1 and 2 as AlwaysAdd, AddIfNoIncompleteRecordExists
    ''' and AddIfNotExists. The field itself is a plain Int16 with no range enforced.
    ''' </summary>
    Protected _AddType As Int16 = 0
    Protected _DefaultActivationDateFieldName As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' DateTime.MinValue marks "not yet set" in memory. The column attribute records getdate() as
    ''' the database-side default.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue

	''' <summary>
	''' The database is handed to the base constructor in every case. A global object is kept only
	''' if it is neither Nothing nor the shared one.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

        ' Skipping the shared global keeps _GlobalClass Nothing, so GlobalClass resolves
        ' CourtDataLayer.GlobalsShared each time it is read. Passing Nothing behaves the same as
        ' passing the shared global.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is overwritten only for a non-Nothing database that differs from
        ' CourtDataLayer.DataBaseShared. Otherwise whatever the base constructor left in place
        ' stands.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last, after the database and global references are settled, so an override of
        ' Init can rely on them.
        Init()

	End Sub

	''' <summary>
	''' Used when no database or global is supplied, for example for a bare instance. GlobalClass
	''' then always returns the shared global.
	''' </summary>
	Public Sub New()
		MyBase.New()

        Init()

	End Sub

	''' <summary>
	''' The base Init runs first so that the flag set below is not overwritten by base
	''' initialisation.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()

		' Rows of this table are declared to have no child table.
		_HasChildTable = False
	End Sub


	''' <summary>
	''' Parent Type Collection, if Available
	''' </summary>
	<System.ComponentModel.Browsable(False)>
	<System.ComponentModel.Bindable(False)>
	<System.ComponentModel.ListBindable(False)>
	<System.ComponentModel.Description("Parent Type Collection, if Available")>
	Public Overridable ReadOnly Property ParentAutoAlertFields() As cAutoAlertFields
		Get
			' DirectCast throws InvalidCastException if ParentCollection holds some other
			' collection type. If ParentCollection is Nothing, Nothing is returned.
			Return DirectCast(ParentCollection, cAutoAlertFields)
		End Get
	End Property

	''' <summary>
	''' ID reads and writes the same field as AutoAlertFieldID. Its setter, however, bypasses
	''' ValueChanged and the AutoAlertFieldIDChanged event, so a key assigned through ID is not
	''' reported as a change.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _AutoAlertFieldID
		End Get
		Set(value As Integer)
			_AutoAlertFieldID = value
		End Set
	End Property

    ''' <summary>
    ''' Each field event fires only from its property setter, only when the value actually differs,
    ''' and only while _bSuppressDirty is False. Handlers run after the new value is stored, so they
    ''' see it.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AutoAlertFieldID"" property changes.")> Public Event AutoAlertFieldIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes.")> Public Event CourtTypeIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CaseTypeID"" property changes.")> Public Event CaseTypeIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FieldTableName"" property changes.")> Public Event FieldTableNameChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FieldName"" property changes.")> Public Event FieldNameChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ConditionalCompares"" property changes.")> Public Event ConditionalComparesChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AlertTypeCode"" property changes.")> Public Event AlertTypeCodeChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AddType"" property changes.")> Public Event AddTypeChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DefaultActivationDateFieldName"" property changes.")> Public Event DefaultActivationDateFieldNameChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoAlertFieldID")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Key")> _
    Public Overridable Property AutoAlertFieldID() As Int32
        Get
            Return _AutoAlertFieldID
        End Get
        Set(ByVal Value As Int32)
            ' Equal values return immediately, so re-assigning the current key neither calls
            ' ValueChanged nor raises the event.
            If (Not _AutoAlertFieldID = Value) Then
                ' ValueChanged receives the old value before the field is overwritten. Swapping
                ' these two lines would pass the new value as both old and new.
                ValueChanged("AutoAlertFieldID", _AutoAlertFieldID, Value)
                _AutoAlertFieldID = Value
                If Not _bSuppressDirty Then RaiseEvent AutoAlertFieldIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CourtTypeID for which this record is applicable.")> _
    Public Overridable Property CourtTypeID() As Int32
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Int32)
            ' Same pattern as every other setter: compare, report old and new through
            ' ValueChanged, store, then raise the event unless dirty tracking is suppressed.
            If (Not _CourtTypeID = Value) Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CaseTypeID for which this record is applicable.")> _
    Public Overridable Property CaseTypeID() As Int32
        Get
            Return _CaseTypeID
        End Get
        Set(ByVal Value As Int32)
            ' Integer IDs are stored as given. Zero or negative values are not rejected here.
            If (Not _CaseTypeID = Value) Then
                ValueChanged("CaseTypeID", _CaseTypeID, Value)
                _CaseTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Database Table Name that the Auto Alerting system should watch, set FieldName also", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Database Table Name that the Auto Alerting system should watch, set FieldName also")> _
    Public Overridable Property FieldTableName() As String
        Get
            Return _FieldTableName
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed input. Assigning "Case " over a stored "Case"
            ' therefore still calls ValueChanged and raises the event, though the stored text
            ' remains "Case". In VB, Nothing compares equal to an empty string, so assigning
            ' Nothing over an empty field does nothing, while over a non-empty field the Length
            ' check below throws.
            If (Not _FieldTableName = Value) Then
                ' The limit is checked before trimming. A 52-character value that trims to 48
                ' characters is still rejected, and the field, change tracking and event are all
                ' left untouched.
                If Value.Length > 50 Then ' User Passed In a value That was too long, raise exception
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                Else
                    ValueChanged("FieldTableName", _FieldTableName, Value)
                    ' ValueChanged above was given the untrimmed value, while the field keeps the
                    ' trimmed one.
                    _FieldTableName = Value.Trim
                    If Not _bSuppressDirty Then RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Field name to monitor for AutoAlerting, set along with FieldTableName", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Field name to monitor for AutoAlerting, set along with FieldTableName")> _
    Public Overridable Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal Value As String)
            ' FieldName allows up to 500 characters, unlike the 50 allowed for FieldTableName.
            ' Otherwise it follows the same compare, limit, report, trim and raise order.
            If (Not _FieldName = Value) Then
                ' A value of exactly 500 characters passes; 501 throws MaxLengthExceededException
                ' naming this table and the setter.
                If Value.Length > 500 Then ' User Passed In a value That was too long, raise exception
                    Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                Else
                    ValueChanged("FieldName", _FieldName, Value)
                    _FieldName = Value.Trim
                    If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per its column description, this holds comparisons separated by "]". Each comparison is
    ''' FieldName|FieldType|FieldCompareType|CompareValue, optionally joined with AND or OR and
    ''' grouped with parentheses. MaxLength is -1, so no length check is made.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbNewLine & "FieldName is the fieldname on the autotask object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbNewLine & "FieldName is the fieldname on the autotask object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().")> _
    Public Overridable Property ConditionalCompares() As String
        Get
            Return _ConditionalCompares
        End Get
        Set(ByVal Value As String)
            ' There is no length guard, so a Nothing value reaches ValueChanged and then
            ' Value.Trim, which throws after ValueChanged has already been called.
            If (Not _ConditionalCompares = Value) Then
                ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
                _ConditionalCompares = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per the column description, the code is meant to match a tblLookup entry in the
    ''' CaseAlertTypes group. Nothing here checks that the code exists.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Code from tblLookup (LookupGroup = CaseAlertTypes) to which this record is related.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AlertTypeCode")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Code from tblLookup (LookupGroup = CaseAlertTypes) to which this record is related.")> _
    Public Overridable Property AlertTypeCode() As String
        Get
            Return _AlertTypeCode
        End Get
        Set(ByVal Value As String)
            If (Not _AlertTypeCode = Value) Then
                ' Same 50-character limit, checked on the untrimmed input, as FieldTableName.
                If Value.Length > 50 Then ' User Passed In a value That was too long, raise exception
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                Else
                    ValueChanged("AlertTypeCode", _AlertTypeCode, Value)
                    _AlertTypeCode = Value.Trim
                    If Not _bSuppressDirty Then RaiseEvent AlertTypeCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any Int16 is accepted, so a value such as 5, outside the three described cases, is stored
    ''' and reported like any other.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int16, PrimaryKey:=False, Description:="Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="AddType")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists")> _
    Public Overridable Property AddType() As Int16
        Get
            Return _AddType
        End Get
        Set(ByVal Value As Int16)
            If (Not _AddType = Value) Then
                ValueChanged("AddType", _AddType, Value)
                _AddType = Value
                If Not _bSuppressDirty Then RaiseEvent AddTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per the column description, this names a field on the object selected by FieldTableName that
    ''' supplies the ActivationDate of a newly created alert. It is a name only and is not validated
    ''' here.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="The fieldname from the object (determined by FieldTableName) which will be used to populate the ActivationDate on the newly created CaseAlert.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultActivationDateFieldName")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The fieldname from the object (determined by FieldTableName) which will be used to populate the ActivationDate on the newly created CaseAlert.")> _
    Public Overridable Property DefaultActivationDateFieldName() As String
        Get
            Return _DefaultActivationDateFieldName
        End Get
        Set(ByVal Value As String)
            If (Not _DefaultActivationDateFieldName = Value) Then
                ' The 500-character limit matches FieldName and is checked before trimming.
                If Value.Length > 500 Then ' User Passed In a value That was too long, raise exception
                    Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                Else
                    ValueChanged("DefaultActivationDateFieldName", _DefaultActivationDateFieldName, Value)
                    _DefaultActivationDateFieldName = Value.Trim
                    If Not _bSuppressDirty Then RaiseEvent DefaultActivationDateFieldNameChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default recorded in the attribute is 0, which matches the in-memory initial
    ''' value.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If (Not _CreateByUserID = Value) Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates are compared exactly, so a value differing only in milliseconds still counts as a
    ''' change.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If (Not _CreateDate = Value) Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Audit fields use the same setter pattern, so setting them through the property is itself
    ''' reported through ValueChanged.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If (Not _ModifyByUserID = Value) Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts at DateTime.MinValue. Assigning MinValue to a fresh row is therefore not a change and
    ''' raises no event.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If (Not _ModifyDate = Value) Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the global object kept by the constructor, or CourtDataLayer.GlobalsShared when none
    ''' was kept, including after Dispose has cleared it.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            Return If(_GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property

    ''' <summary>
    ''' The base class disposes first, then the reference to the global object is dropped. Later
    ''' reads of GlobalClass then fall back to the shared global.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        'clean up references here...
        _GlobalClass = Nothing
    End Sub

End Class
