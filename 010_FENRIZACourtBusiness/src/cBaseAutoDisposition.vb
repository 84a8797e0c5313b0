Imports System.Reflection
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Base row class for tblAutoDisposition. Each column is a field with a property whose setter
''' ignores unchanged values, passes the old and new values to ValueChanged, stores the new value,
''' and then raises that column's Changed event unless _bSuppressDirty is set.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblAutoDisposition", "Auto-Disposition values to be used when auto-disposing a case.", FENRIZATableInfo.eClassType.Admin, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoDisposition", CollectionClassName:="cAutoDispositions", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), _
 Description("Auto-Disposition values to be used when auto-disposing a case. - Individual Row Class for the tblAutoDisposition Table")> _
Public MustInherit Class cBaseAutoDisposition
    Inherits FENRIZABaseClassItem

#Region " Global Class "

    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Falls back to CourtDataLayer.GlobalsShared whenever no other global class was stored.
    ''' Instances built with the shared class or with Nothing therefore always read the current
    ''' shared object. After Dispose, every instance reads it.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region ' Global Class

#Region " Private Data Members "

    ' Database Fields
    Protected _AutoDispositionID As Integer = Nothing
    ''' <summary>
    ''' An Integer set to Nothing is 0, and a Date set to Nothing is Date.MinValue. A new row
    ''' therefore compares equal to 0 or Date.MinValue, and setting those values raises no change.
    ''' </summary>
    Protected _CourtTypeID As Integer = Nothing
    Protected _AutoDispositionType As String = String.Empty
    Protected _FieldTableName As String = String.Empty
    Protected _FieldName As String = String.Empty
    Protected _FieldValue As String = String.Empty
    Protected _CreateByUserID As Integer = Nothing
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = Nothing
    Protected _ModifyDate As Date = Nothing
    Protected _ConditionalCompares As String = String.Empty
    Protected _CaseTypeID As Integer = Nothing

#End Region ' Private Data Members

#Region " Constructors "

    ''' <summary>
    ''' Standard Constructor
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Only a global class that differs from the shared one is stored. Passing the shared
        ' instance or Nothing leaves _GlobalClass empty, so GlobalClass keeps following
        ' CourtDataLayer.GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            ' A Different Global Class than the Default Class has been passed in, so use it.
            _GlobalClass = pGlobal
        End If

        ' _DB_ is replaced only by a database that is neither Nothing nor the shared one. In every
        ' other case it keeps whatever MyBase.New left in it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            ' A Different DB Class than the Default Class has been passed in, so use it.
            _DB_ = pDB
        End If

        ' Init is overridable and is called from this constructor. A derived override therefore
        ' runs before the derived class's own field initializers and constructor body.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Standard Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Runs the same Init as the other constructor, so both construction paths start from the
        ' same column state.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Call this BEFORE Getting Data from the Database.
    ''' </summary>
    ''' <remarks>Used to Init all column values to blank or zero for all classes.  This Method can be overwritten to provide custom inits for specific classes.</remarks>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This is set after MyBase.Init so that the base reset cannot overwrite it.
        Me._HasChildTable = False
    End Sub

#End Region ' Constructors

#Region " Helper Properties "

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentAutoDispositions() As cAutoDispositions
        Get
            Return Me.ParentCollection
        End Get
    End Property

#End Region ' Helper Properties

#Region " Primary Key Property "

    ''' <summary>
    ''' User Friendly "ID" for this Table, tblAutoDisposition, normally identical to the AutoDispositionID.
    ''' </summary>
    ''' <value><para>Type: System.Int32</para><para>DB Type: int</para></value>
    Public Overrides Property ID() As Integer
        Get
            ' ID and AutoDispositionID share one field. Writing through ID calls no ValueChanged
            ' and raises no AutoDispositionIDChanged, even when the value differs.
            Return Me._AutoDispositionID
        End Get
        Set(ByVal Value As Integer)
            ' Set New Value
            Me._AutoDispositionID = Value
        End Set
    End Property

#End Region ' Primary Key Property

#Region " Field Change Events "

    ''' <summary>
    ''' These events fire only from the property setters, only when the value actually differs, and
    ''' never while _bSuppressDirty is True. Suppression skips only the event: ValueChanged and the
    ''' assignment still run.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""AutoDispositionID"" property changes.")> _
    Public Event AutoDispositionIDChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
    Public Event CourtTypeIDChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""AutoDispositionType"" property changes.")> _
    Public Event AutoDispositionTypeChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""FieldTableName"" property changes.")> _
    Public Event FieldTableNameChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""FieldName"" property changes.")> _
    Public Event FieldNameChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""FieldValue"" property changes.")> _
    Public Event FieldValueChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ConditionalCompares"" property changes.")> _
    Public Event ConditionalComparesChanged As System.EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CaseTypeID"" property changes.")> _
    Public Event CaseTypeIDChanged As System.EventHandler

#End Region ' Field Change Events

#Region " AutoProperties "

    ' tblAutoDisposition

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the Auto Disposition Table.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoDispositionID"), _
     Category("Database Fields"), _
     Description("Primary Key for the Auto Disposition Table.")> _
    Public Overridable Property AutoDispositionID() As Integer
        Get
            Return Me._AutoDispositionID
        End Get
        Set(ByVal Value As Integer)
            ' See if Value is actually being changed or not.
            If Me._AutoDispositionID = Value Then
                Exit Property
            End If

            ' The old value is read from the field here, so this call must stay before the
            ' assignment below. Moving it after would pass the new value as both old and new.
            Me.ValueChanged("AutoDispositionID", Me._AutoDispositionID, Value)

            ' Set New Value
            Me._AutoDispositionID = Value

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent AutoDispositionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID from tblCourtType.  Only apply auto-disposition rules for the CourtType from the case being auto-disposed.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), _
     Category("Database Fields"), _
     Description("CourtTypeID from tblCourtType.  Only apply auto-disposition rules for the CourtType from the case being auto-disposed.")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return Me._CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            ' See if Value is actually being changed or not.
            If Me._CourtTypeID = Value Then
                Exit Property
            End If

            Me.ValueChanged("CourtTypeID", Me._CourtTypeID, Value)

            ' Set New Value
            Me._CourtTypeID = Value

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 50 checked in the setter repeats MaxLength:=50 in this attribute. If the column size
    ''' changes, both must change.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Used to determine which set of auto-disposition rules should be applied.  If the CaseFee FeeID is a reduced FeeID, then use ""REDUCED"", if the FeeID is a dismissed FeeID then use ""DISMISSED"", else use ""STANDARD"" auto-disposition rules.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AutoDispositionType"), _
     Category("Database Fields"), _
     Description("Used to determine which set of auto-disposition rules should be applied.  If the CaseFee FeeID is a reduced FeeID, then use ""REDUCED"", if the FeeID is a dismissed FeeID then use ""DISMISSED"", else use ""STANDARD"" auto-disposition rules.")> _
    Public Overridable Property AutoDispositionType() As String
        Get
            Return Me._AutoDispositionType
        End Get
        Set(ByVal Value As String)
            ' See if Value is actually being changed or not.
            If Me._AutoDispositionType = Value Then
                Exit Property
            End If

            ' See if Value's Length is too long.
            If Value.Length > 50 Then
                Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            End If

            ' ValueChanged receives the untrimmed Value, while the field keeps the trimmed one.
            ' For example, "STANDARD " is passed on here, but "STANDARD" is stored.
            Me.ValueChanged("AutoDispositionType", Me._AutoDispositionType, Value)

            ' Set New Value
            Me._AutoDispositionType = Value.Trim

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent AutoDispositionTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Table that should be updated when auto-disposing the case.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName"), _
     Category("Database Fields"), _
     Description("Table that should be updated when auto-disposing the case.")> _
    Public Overridable Property FieldTableName() As String
        Get
            Return Me._FieldTableName
        End Get
        Set(ByVal Value As String)
            ' See if Value is actually being changed or not.
            If Me._FieldTableName = Value Then
                Exit Property
            End If

            ' See if Value's Length is too long.
            If Value.Length > 50 Then
                Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            End If

            Me.ValueChanged("FieldTableName", Me._FieldTableName, Value)

            ' Set New Value
            Me._FieldTableName = Value.Trim

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field that should be updated when auto-disposing the case.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), _
     Category("Database Fields"), _
     Description("Field that should be updated when auto-disposing the case.")> _
    Public Overridable Property FieldName() As String
        Get
            Return Me._FieldName
        End Get
        Set(ByVal Value As String)
            ' See if Value is actually being changed or not.
            If Me._FieldName = Value Then
                Exit Property
            End If

            ' See if Value's Length is too long.
            If Value.Length > 50 Then
                Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            End If

            Me.ValueChanged("FieldName", Me._FieldName, Value)

            ' Set New Value
            Me._FieldName = Value.Trim

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Value that field should be updated with when auto-disposing the case.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldValue"), _
     Category("Database Fields"), _
     Description("Value that field should be updated with when auto-disposing the case.")> _
    Public Overridable Property FieldValue() As String
        Get
            Return Me._FieldValue
        End Get
        Set(ByVal Value As String)
            ' See if Value is actually being changed or not.
            If Me._FieldValue = Value Then
                Exit Property
            End If

            ' See if Value's Length is too long.
            If Value.Length > 50 Then
                Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            End If

            Me.ValueChanged("FieldValue", Me._FieldValue, Value)

            ' Set New Value
            Me._FieldValue = Value.Trim

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent FieldValueChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' tblBaseTable

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     Category("Database Fields"), _
     Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' See if Value is actually being changed or not.
            If Me._CreateByUserID = Value Then
                Exit Property
            End If

            Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)

            ' Set New Value
            Me._CreateByUserID = Value

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     Category("Database Fields"), _
     Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As Date)
            ' See if Value is actually being changed or not.
            If Me._CreateDate = Value Then
                Exit Property
            End If

            Me.ValueChanged("CreateDate", Me._CreateDate, Value)

            ' Set New Value
            Me._CreateDate = Value

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     Category("Database Fields"), _
     Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' See if Value is actually being changed or not.
            If Me._ModifyByUserID = Value Then
                Exit Property
            End If

            Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)

            ' Set New Value
            Me._ModifyByUserID = Value

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     Category("Database Fields"), _
     Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' See if Value is actually being changed or not.
            If Me._ModifyDate = Value Then
                Exit Property
            End If

            Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)

            ' Set New Value
            Me._ModifyDate = Value

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' tblGenericBase

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If a case meets the criteria, the auto disposition will be executed", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares"), _
    Category("Database Fields"), _
    Description("If a case meets the criteria, the auto disposition will be executed")> _
    Public Overridable Property ConditionalCompares() As String
        Get
            Return Me._ConditionalCompares
        End Get
        Set(ByVal Value As String)
            ' See if Value is actually being changed or not.
            If Me._ConditionalCompares = Value Then
                Exit Property
            End If

            Me.ValueChanged("ConditionalCompares", Me._ConditionalCompares, Value)

            ' Set New Value
            Me._ConditionalCompares = Value.Trim

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID from tblCaseType.  Only apply auto-disposition rules for the CaseType from the case being auto-disposed.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), _
     Category("Database Fields"), _
     Description("CaseTypeID from tblCaseType.  Only apply auto-disposition rules for the CaseType from the case being auto-disposed.")> _
    Public Overridable Property CaseTypeID() As Integer
        Get
            Return Me._CaseTypeID
        End Get
        Set(ByVal Value As Integer)
            ' See if Value is actually being changed or not.
            If Me._CaseTypeID = Value Then
                Exit Property
            End If

            Me.ValueChanged("CaseTypeID", Me._CaseTypeID, Value)

            ' Set New Value
            Me._CaseTypeID = Value

            ' If SuppressDirty is false, then raise the event.
            If Not _bSuppressDirty Then
                RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region ' AutoProperties

#Region "IDisposable Support"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs first, while _GlobalClass is still set. After this line,
        ' GlobalClass returns the shared instance.
        MyBase.Dispose(disposing)
        Me._GlobalClass = Nothing
    End Sub
#End Region ' IDisposable Support

End Class ' cBaseAutoDisposition
