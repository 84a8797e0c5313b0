Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.Methods
Imports System.Data

''' <summary>
''' This class generated 11/29/2017 by the FENRIZACodeGen Utility
''' </summary>
<FENRIZATableInfo("tblAutoFeeField",
        "Contains information related to auto generating fees.",
        FENRIZATableInfo.eClassType.Business,
        FENRIZATableInfo.eCollectionOrItem.Item,
        ExcludeAudit:=False,
        ExcludeModify:=False,
        SingleClassName:="cAutoFeeField",
        CollectionClassName:="cAutoFeeFields",
        IsAdminClass:=True,
        HasGlobalPointer:=True,
        IsSettingsClass:=False)>
<Serializable, System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Contains information related to auto generating fees. - Individual Row Class for the tblAutoFeeField Table")> _
 Public MustInherit Class cBaseAutoFeeField
    Inherits FENRIZABaseClassItem


#Region "Member Variables"
    ''' <summary>
    ''' This holds only a private cGlobal. It stays Nothing when the shared instance is in use.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The key is 0 until a value is assigned through ID or AutoFeeFieldID.
    ''' </summary>
    Protected _AutoFeeFieldID As Integer = 0
    Protected _CourtTypeID As Integer = 0
    Protected _CaseTypeID As Integer = 0
    Protected _FieldTableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _ConditionalCompares As String = String.Empty
    Protected _FeeID As Integer = 0
    ''' <summary>
    ''' AddType is stored as Short to match the smallint column.
    ''' </summary>
    Protected _AddType As Short = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' DateTime.MinValue marks a date not yet set here. The column itself defaults to
    ''' getdate().
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' DateTime.MinValue marks an unset modify date, the same way as for CreateDate.
    ''' </summary>
    Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A stored private instance takes priority. Otherwise GlobalsShared is read on
            ' each call, so the result follows whatever the shared instance is at that moment,
            ' including after Dispose has cleared the field.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " Constructors "
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' The shared instance and Nothing are never stored. Leaving _GlobalClass as Nothing
        ' lets GlobalClass resolve through GlobalsShared on every read.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Only a database other than the shared one is kept in _DB_. Nothing and
        ' DataBaseShared leave _DB_ untouched here.
        If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the globals and database are assigned, so Init and any override of
        ' it already see them.
        Init()
    End Sub

    ''' <summary>
    ''' This builds an item with no database or globals of its own, so GlobalClass returns
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    Public Overrides Sub Init()
        ' The base Init runs first, so the _HasChildTable value set below is the one that
        ' holds.
        MyBase.Init()
        ' Rows of tblAutoFeeField have no child table.
        _HasChildTable = False
    End Sub
#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated
    ''' </remarks>
    <Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
     Public Overridable ReadOnly Property ParentAutoFeeFields() As cAutoFeeFields
        Get
            ' CType returns Nothing when there is no parent collection and throws
            ' InvalidCastException when the parent collection is of another type.
            Return CType(Me.ParentCollection, cAutoFeeFields)
        End Get
    End Property


    Public Overrides Property ID() As Integer
        Get
            Return _AutoFeeFieldID
        End Get
        Set(ByVal Value As Integer)
            ' This writes the key directly and skips both ValueChanged and
            ' AutoFeeFieldIDChanged. Assign through AutoFeeFieldID when the change must be
            ' recorded or announced.
            _AutoFeeFieldID = Value
        End Set
    End Property

#End Region

#Region " Events "
    ''' <summary>
    ''' Event Fired when value in AutoFeeFieldID is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""AutoFeeFieldID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event AutoFeeFieldIDChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in CourtTypeID is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event CourtTypeIDChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in CaseTypeID is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event CaseTypeIDChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in FieldTableName is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldTableName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event FieldTableNameChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in FieldName is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FieldName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event FieldNameChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in ConditionalCompares is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ConditionalCompares"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event ConditionalComparesChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in FeeID is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FeeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event FeeIDChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in AddType is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""AddType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event AddTypeChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in CreateByUserID is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in CreateDate is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in ModifyByUserID is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event Fired when value in ModifyDate is changed.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Shadows Event ModifyDateChanged As EventHandler

#End Region


#Region " Database Properties "
    ''' <summary>
    ''' Primary Key
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.AutoFeeFieldID
    ''' </remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoFeeFieldID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Key")> _
Public Overridable Property AutoFeeFieldID() As Integer
        Get
            Return _AutoFeeFieldID
        End Get
        Set(ByVal Value As Integer)

            ' The old and new values go to ValueChanged before the field is assigned, so it
            ' sees both. Every database setter below follows this pattern. ValueChanged runs
            ' even while _bSuppressDirty is set, and only the event is held back.
            If _AutoFeeFieldID <> Value Then
                ValueChanged("AutoFeeFieldID", _AutoFeeFieldID, Value)
                _AutoFeeFieldID = Value
                If Not _bSuppressDirty Then RaiseEvent AutoFeeFieldIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CourtTypeID for which this record is applicable.
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.CourtTypeID
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CourtTypeID for which this record is applicable.")> _
Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)

            If _CourtTypeID <> Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                ' Like every setter here, the event fires only when the value actually
                ' differed and dirty tracking is not suppressed.
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CaseTypeID for which this record is applicable.
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.CaseTypeID
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CaseTypeID for which this record is applicable.")> _
Public Overridable Property CaseTypeID() As Integer
        Get
            Return _CaseTypeID
        End Get
        Set(ByVal Value As Integer)

            If _CaseTypeID <> Value Then
                ValueChanged("CaseTypeID", _CaseTypeID, Value)
                _CaseTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Database Table Name that the auto-fee system should watch, set along with FieldName
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.FieldTableName
    ''' </remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Database Table Name that the auto-fee system should watch, set along with FieldName", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Database Table Name that the auto-fee system should watch, set along with FieldName")> _
Public Overridable Property FieldTableName() As String
        Get
            Return _FieldTableName
        End Get
        Set(ByVal Value As String)

            ' VB string comparison treats Nothing as empty, so Nothing is ignored while the
            ' stored value is empty. When the stored value is not empty, Value.Length is read
            ' on Nothing and throws NullReferenceException.
            If _FieldTableName <> Value Then
                ' The length limit is checked on the untrimmed value, so a 52-character entry
                ' that would trim to 48 characters still throws. The limit of 50 matches the
                ' varchar(50) column in the attribute above.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("FieldTableName", _FieldTableName, Value)
                ' Only the trimmed text is stored, but ValueChanged above received the
                ' untrimmed value. The inequality test compares the raw value with the stored
                ' trimmed one, so setting "abc " over "abc" still records a change and raises
                ' the event even though the stored text does not change.
                _FieldTableName = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Field name to monitor for AutoFeeing, set along with FieldTableName
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.FieldName
    ''' </remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name to monitor for AutoFeeing, set along with FieldTableName", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Field name to monitor for AutoFeeing, set along with FieldTableName")> _
Public Overridable Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal Value As String)

            If _FieldName <> Value Then
                ' The limit of 500 is checked before trimming and matches the varchar(500)
                ' column. Nothing behaves as it does for FieldTableName: it is ignored over an
                ' empty value and throws over a non-empty one.
                If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("FieldName", _FieldName, Value)
                ' The stored value is trimmed, so the raw-versus-trimmed comparison above can
                ' report a change when only surrounding spaces differ.
                _FieldName = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue.
    ''' FieldName is the fieldname on the AutoFee object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is &lt;, &lt;=, &gt;, &gt;= , =, &lt;&gt;.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.ConditionalCompares
    ''' </remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the AutoFee object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the AutoFee object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().")> _
Public Overridable Property ConditionalCompares() As String
        Get
            Return _ConditionalCompares
        End Get
        Set(ByVal Value As String)

            ' There is no length check because the column is varchar with MaxLength -1. A
            ' Nothing value over a non-empty stored value throws at Value.Trim() below.
            If _ConditionalCompares <> Value Then
                ValueChanged("ConditionalCompares", _ConditionalCompares, Value)
                _ConditionalCompares = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblFee to which this record is related.
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.FeeID
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblFee to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblFee to which this record is related.")> _
Public Overridable Property FeeID() As Integer
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Integer)

            If _FeeID <> Value Then
                ValueChanged("FeeID", _FeeID, Value)
                ' A FeeID of 0 is the initial value and is also what an unassigned fee reads
                ' as.
                _FeeID = Value
                If Not _bSuppressDirty Then RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.AddType
    ''' </remarks>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="AddType"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists")> _
Public Overridable Property AddType() As Int16
        Get
            Return _AddType
        End Get
        Set(ByVal Value As Int16)

            ' Any Short is accepted here. The column description lists only 0 = AlwaysAdd, 1 =
            ' AddIfNoIncompleteRecordExists and 2 = AddIfNotExists, but nothing in this setter
            ' enforces that range.
            If _AddType <> Value Then
                ValueChanged("AddType", _AddType, Value)
                _AddType = Value
                If Not _bSuppressDirty Then RaiseEvent AddTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.CreateByUserID
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record")> _
Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)

            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.CreateDate
    ''' </remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)

            ' DateTime equality compares ticks only, so a value that differs only in Kind
            ' counts as unchanged and raises no event.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.ModifyByUserID
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)

            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <remarks>
    ''' Auto Generated - Maps directly to Database Field: tblAutoFeeField.ModifyDate
    ''' </remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)

            ' As with CreateDate, only the ticks are compared, and Kind is ignored.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region


#Region " Overridden Methods "
    ''' <summary>
    ''' The base Dispose runs before the globals reference is cleared. Afterwards GlobalClass
    ''' returns GlobalsShared again.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)


        ' Clearing the field drops this item's reference to its private cGlobal.
        _GlobalClass = Nothing

    End Sub

#End Region

End Class
