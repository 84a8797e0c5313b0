' Holds one row of the county table in memory as an abstract item built on the shared base item
' class, with one protected field, one typed property and one change event per column. Each setter
' checks that the value really differs, rejects strings longer than the column allows, passes the
' column name with the old and new values to ValueChanged, stores the value (trimmed for strings)
' and then raises the matching event unless _bSuppressDirty is set. Both constructors end by
' calling Init, which turns off the child-table flag. GlobalClass falls back to the shared global
' object whenever no instance-specific one was kept. ID reads and writes the same field as
' CountyID but skips notification, and Dispose drops the kept global reference after the base
' class has disposed.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports FENRIZA.SharedRemoting
imports FENRIZA.SharedRemoting.Attributes



    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' County Table, a list of all counties in the state. - Individual Row Class for the tblCounty Table
    ''' </summary>
    ''' ----------------------------------------------------------------------------
<Serializable(), FENRIZATableInfo("tblCounty", "County Table, a list of all counties in the state.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCounty", CollectionClassName:="cCounties", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
    <System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("County Table, a list of all counties in the state. - Individual Row Class for the tblCounty Table")> _
    Public MustInherit Class cBaseCounty
        Inherits SharedRemoting.FENRIZABaseClassItem

        ''' ----------------------------------------------------------------------------
        ''' <value>The GlobalClass Object associated with this _item</value>
        ''' ----------------------------------------------------------------------------
        Protected _GlobalClass As cGlobal = Nothing
        ''' ----------------------------------------------------------------------------
        ''' <value>The Shared Global Class Object (CACHED) for the object</value>
        ''' ----------------------------------------------------------------------------
        Public ReadOnly Property GlobalClass() As cGlobal
            Get
                ' A per-instance global object exists only when the two-argument constructor
                ' received one that differs from the shared instance, so this branch covers
                ' objects built for a specific context.
                If (Not _GlobalClass Is Nothing) Then
                    Return _GlobalClass
                Else
                    ' Falling back here means callers never get Nothing from this property unless
                    ' GlobalsShared itself is Nothing; after Dispose clears the field, reads also
                    ' land here.
                    Return GlobalsShared
                End If
            End Get
        End Property

        '  New constructor that allows passing the DB object as a parameter (for remote calls)
        ''' ----------------------------------------------------------------------------
        ''' 	<summary>
        '''     Constructor for the County Item type</summary>
        ''' ----------------------------------------------------------------------------
        Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
            ' The base constructor receives pDB first, so the base has run before the checks below
            ' assign anything on this class.
            MyBase.New(pDB)
            ' Storing the shared instance would make no difference to GlobalClass, because the
            ' getter returns GlobalsShared when the field is Nothing; skipping it keeps the field
            ' Nothing in that case, and a Nothing argument has the same result.
            If (Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared) Then
                _GlobalClass = pGlobal
            End If
            ' pDB is assigned to _DB_ only when it is a real, non-shared database object; a
            ' Nothing or shared argument leaves _DB_ as the base constructor set it. The order of
            ' the two checks means pDB is compared to DataBaseShared before it is tested for
            ' Nothing.
            If (Not pDB Is DataBaseShared AndAlso Not (pDB Is Nothing)) Then
                _DB_ = pDB
            End If
            ' Init runs after both stored references are set, so base initialization and any
            ' override can already see the passed global and database objects. Because Init is
            ' overridable and called from a constructor, a derived override runs before that
            ' derived class's own field initializers.
            Init()
        End Sub
        ''' <summary>
        ''' The parameterless constructor implicitly calls the base parameterless constructor, keeps
        ''' no per-instance global or database object, and relies on the shared ones through
        ''' GlobalClass and the base class.
        ''' </summary>
        Sub New()
            Init()
        End Sub

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Initializes the class item 
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        Public Overrides Sub Init()
            ' Base initialization runs first so that the flag set on the next line is not
            ' overwritten by it.
            MyBase.Init()
            ' County rows are declared to have no child table, whatever the base initialization
            ' left in this flag.
            _HasChildTable = False
        End Sub

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     Property Back to any "Parent" Collection, if it exists</summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Bindable(False),
             System.ComponentModel.ListBindable(False),
             System.ComponentModel.Browsable(False),
             System.ComponentModel.Description("Parent Type Collection, if Available")> _
        Public Overridable ReadOnly Property ParentCounties() As cCounties
            Get
                ' ParentCollection comes from the base class; it is returned here as a cCounties,
                ' so a parent collection of any other type cannot be read through this property.
                Return ParentCollection
            End Get
        End Property

        ''' <summary>
        ''' ID is the base class's generic key and shares its storage with CountyID, so a value
        ''' written through either one is read back by both.
        ''' </summary>
        Public Overrides Property ID() As Integer
            Get
                Return _CountyID
            End Get
            Set(ByVal Value As Integer)
                ' Unlike the CountyID setter, this writes the field directly: no equality check,
                ' no ValueChanged call and no CountyIDChanged event, so a key assigned through ID
                ' is not reported as a change.
                _CountyID = Value
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "CountyID" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""CountyID"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event CountyIDChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "CountyName" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""CountyName"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event CountyNameChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "FipsCode" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""FipsCode"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event FipsCodeChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "OBTSCode" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""OBTSCode"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event OBTSCodeChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "TCATSCode" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""TCATSCode"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event TCATSCodeChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "StateCode" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""StateCode"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event StateCodeChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "BookingNumberLengthMin" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""BookingNumberLengthMin"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event BookingNumberLengthMinChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "BookingNumberLengthMax" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""BookingNumberLengthMax"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event BookingNumberLengthMaxChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "DisplayOrder" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""DisplayOrder"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event DisplayOrderChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "CreateByUserID" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event CreateByUserIDChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "CreateDate" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event CreateDateChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "ModifyByUserID" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event ModifyByUserIDChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "ModifyDate" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."),
             System.ComponentModel.Category("Field Change Events")>
        Public Event ModifyDateChanged As EventHandler

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Event fired when the value in the "CountyCode" property changes.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <System.ComponentModel.Description("Event fired when the value in the ""CountyCode"" property changes."),
             System.ComponentModel.Category("Field Change Events")> _
        Public Event CountyCodeChanged As EventHandler

        '  Define the member variables
        Protected _CountyID As Integer = 0
        ''' <summary>
        ''' String fields start as String.Empty rather than Nothing, so the setters' comparisons and
        ''' Length checks work on a fresh object, and assigning an empty string to a new item counts
        ''' as no change.
        ''' </summary>
        Protected _CountyName As String = String.Empty
        Protected _FipsCode As String = String.Empty
        Protected _OBTSCode As String = String.Empty
        Protected _TCATSCode As String = String.Empty
        ''' <summary>
        ''' Integer fields start at 0, so assigning 0 to a fresh object is not a change and raises
        ''' nothing.
        ''' </summary>
        Protected _StateCode As Integer = 0
        Protected _BookingNumberLengthMin As Integer = 0
        Protected _BookingNumberLengthMax As Integer = 0
        Protected _DisplayOrder As Integer = 0
        Protected _CreateByUserID As Integer = 0
        ''' <summary>
        ''' Both date fields start at DateTime.MinValue until a value is assigned; the setters
        ''' compare with this value, so assigning MinValue to a fresh object is not reported.
        ''' </summary>
        Protected _CreateDate As DateTime = DateTime.MinValue
        Protected _ModifyByUserID As Integer = 0
        Protected _ModifyDate As DateTime = DateTime.MinValue
        ''' <summary>
        ''' Each field holds the current in-memory value of its column; the properties below are the
        ''' only code here that changes them with notification, and subclasses may write these
        ''' protected fields directly and bypass it.
        ''' </summary>
        Protected _CountyCode As String = String.Empty


        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Primary key/identity ID field for tblCounty(<para>Int32(4)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblCounty", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CountyID"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Primary key/identity ID field for tblCounty")> _
        Public Overridable Property CountyID() As Integer
            Get
                ' The getter returns the stored field as is, with no database access.
                Return _CountyID
            End Get
            Set(ByVal Value As Integer)
                ' The equality check keeps re-assigning the same key from being reported, so
                ' setting CountyID from 5 to 5 calls nothing further.
                If (_CountyID <> Value) Then
                    ' ValueChanged receives the old value before the field is overwritten;
                    ' reversing these two lines would hand it the new value twice.
                    ValueChanged("CountyID", _CountyID, Value)
                    _CountyID = Value
                    ' The event is raised after the field is updated, so a handler reading
                    ' CountyID sees the new value. When _bSuppressDirty is true, ValueChanged
                    ' above has still run and only the event is skipped.
                    If (Not _bSuppressDirty) Then RaiseEvent CountyIDChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Name of County(<para>AnsiString(100)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of County", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyName"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Name of County")> _
        Public Overridable Property CountyName() As String
            Get
                Return _CountyName
            End Get
            Set(ByVal Value As String)
                ' Visual Basic string comparison treats Nothing and the empty string as equal, so
                ' assigning Nothing while the name is empty is no change. Assigning Nothing to a
                ' non-empty name passes this test and the Length call on the next line throws a
                ' NullReferenceException.
                If (_CountyName <> Value) Then
                    ' The limit of 100 matches the column's MaxLength and is checked on the raw
                    ' value before trimming: a 99-character name with two trailing spaces is 101
                    ' long and throws, although it would fit once trimmed.
                    If (Value.Length > 100) Then
                        Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName(), _
                                                                    System.Reflection.MethodBase.GetCurrentMethod().Name)
                    End If
                    ' ValueChanged receives the untrimmed value, while the field below stores the
                    ' trimmed one, so the value reported and the value stored can differ by
                    ' surrounding spaces.
                    ValueChanged("CountyName", _CountyName, Value)
                    ' Only the trimmed text is kept. Because the equality check compares the
                    ' untrimmed argument with the stored trimmed text, assigning "Dade " when
                    ' "Dade" is stored counts as a change even though the field ends up the same.
                    _CountyName = Value.Trim()
                    ' Same rule as the other setters: the field is already updated when the event
                    ' fires, and _bSuppressDirty only silences the event.
                    If (Not _bSuppressDirty) Then RaiseEvent CountyNameChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Fips (Federal Information Processing Standards) Code for the County(<para>AnsiString(20)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Fips (Federal Information Processing Standards) Code for the County", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FipsCode"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Fips (Federal Information Processing Standards) Code for the County")> _
        Public Overridable Property FipsCode() As String
            Get
                Return _FipsCode
            End Get
            Set(ByVal Value As String)
                ' Follows the same steps as CountyName: a Nothing argument is no change only while
                ' the code is empty, otherwise the Length check throws.
                If (_FipsCode <> Value) Then
                    ' The 20-character limit matches the column's MaxLength; for example, a
                    ' 19-character code with leading and trailing spaces is 21 long and throws
                    ' before trimming.
                    If (Value.Length > 20) Then
                        Throw New ElvaRo.MaxLengthExceededException(Value, 20, Me.GetTableName(), _
                                                                    System.Reflection.MethodBase.GetCurrentMethod().Name)
                    End If
                    ValueChanged("FipsCode", _FipsCode, Value)
                    ' The stored code is trimmed, so " 12086 " is kept as "12086", and later
                    ' equality checks compare against that trimmed form.
                    _FipsCode = Value.Trim()
                    If (Not _bSuppressDirty) Then RaiseEvent FipsCodeChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: County OBTS (Offender Based Tracking System) code associated with this county (Florida)(<para>AnsiString(20)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="County OBTS (Offender Based Tracking System) code associated with this county (Florida)", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OBTSCode"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("County OBTS (Offender Based Tracking System) code associated with this county (Florida)")> _
        Public Overridable Property OBTSCode() As String
            Get
                Return _OBTSCode
            End Get
            Set(ByVal Value As String)
                ' Same check, limit and trimming rules as FipsCode, with a 20-character limit
                ' applied before trimming.
                If (_OBTSCode <> Value) Then
                    If (Value.Length > 20) Then
                        Throw New ElvaRo.MaxLengthExceededException(Value, 20, Me.GetTableName(), _
                                                                    System.Reflection.MethodBase.GetCurrentMethod().Name)
                    End If
                    ' The old and new values go to ValueChanged before the field is overwritten,
                    ' as in every setter here.
                    ValueChanged("OBTSCode", _OBTSCode, Value)
                    _OBTSCode = Value.Trim()
                    If (Not _bSuppressDirty) Then RaiseEvent OBTSCodeChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: County TCATS  (Traffic Citation Accounting Transmission System) code associated with this County (Florida)(<para>AnsiString(20)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="County TCATS  (Traffic Citation Accounting Transmission System) code associated with this County (Florida)", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TCATSCode"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("County TCATS  (Traffic Citation Accounting Transmission System) code associated with this County (Florida)")> _
        Public Overridable Property TCATSCode() As String
            Get
                Return _TCATSCode
            End Get
            Set(ByVal Value As String)
                ' Same steps as the other 20-character code setters: compare, check length on the
                ' raw value, report, store trimmed, then raise the event unless suppressed.
                If (_TCATSCode <> Value) Then
                    If (Value.Length > 20) Then
                        Throw New ElvaRo.MaxLengthExceededException(Value, 20, Me.GetTableName(), _
                                                                    System.Reflection.MethodBase.GetCurrentMethod().Name)
                    End If
                    ' The untrimmed argument is what ValueChanged receives; the field gets the
                    ' trimmed form on the next line.
                    ValueChanged("TCATSCode", _TCATSCode, Value)
                    _TCATSCode = Value.Trim()
                    If (Not _bSuppressDirty) Then RaiseEvent TCATSCodeChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: State code in which the county lies(<para>Int32(4)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="State code in which the county lies", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StateCode"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("State code in which the county lies")> _
        Public Overridable Property StateCode() As Integer
            Get
                Return _StateCode
            End Get
            Set(ByVal Value As Integer)
                ' Integer columns have no length check: the MaxLength of 4 in the attribute is the
                ' byte size of an int, and any Integer is accepted. Only a differing value is
                ' reported.
                If (_StateCode <> Value) Then
                    ValueChanged("StateCode", _StateCode, Value)
                    _StateCode = Value
                    If (Not _bSuppressDirty) Then RaiseEvent StateCodeChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Min length for booking number(<para>Int32(4)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Min length for booking number", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BookingNumberLengthMin"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Min length for booking number")> _
        Public Overridable Property BookingNumberLengthMin() As Integer
            Get
                Return _BookingNumberLengthMin
            End Get
            Set(ByVal Value As Integer)
                ' No check against BookingNumberLengthMax is made here or in that setter, so the
                ' two can be set in either order and any values, including a minimum above the
                ' maximum, are stored as given.
                If (_BookingNumberLengthMin <> Value) Then
                    ValueChanged("BookingNumberLengthMin", _BookingNumberLengthMin, Value)
                    _BookingNumberLengthMin = Value
                    If (Not _bSuppressDirty) Then RaiseEvent BookingNumberLengthMinChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Max length for booking number(<para>Int32(4)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Max length for booking number", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BookingNumberLengthMax"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Max length for booking number")> _
        Public Overridable Property BookingNumberLengthMax() As Integer
            Get
                Return _BookingNumberLengthMax
            End Get
            Set(ByVal Value As Integer)
                ' Stored as given, with the same change, report and event order as the other
                ' integer setters.
                If (_BookingNumberLengthMax <> Value) Then
                    ValueChanged("BookingNumberLengthMax", _BookingNumberLengthMax, Value)
                    _BookingNumberLengthMax = Value
                    If (Not _bSuppressDirty) Then RaiseEvent BookingNumberLengthMaxChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: (<para>Int32(4)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
             Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property DisplayOrder() As Integer
            Get
                Return _DisplayOrder
            End Get
            Set(ByVal Value As Integer)
                ' Accepted without range checks; because the property carries Obsolete, code that
                ' uses it gets a compiler warning but still works.
                If (_DisplayOrder <> Value) Then
                    ValueChanged("DisplayOrder", _DisplayOrder, Value)
                    _DisplayOrder = Value
                    If (Not _bSuppressDirty) Then RaiseEvent DisplayOrderChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Party ID that created this record(<para>Int32(4)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Party ID that created this record")> _
        Public Overridable Property CreateByUserID() As Integer
            Get
                Return _CreateByUserID
            End Get
            Set(ByVal Value As Integer)
                ' The attribute's DefaultValue applies at the database; in memory a new object
                ' starts at 0 for this field, and only an assigned value that differs is reported.
                If (_CreateByUserID <> Value) Then
                    ValueChanged("CreateByUserID", _CreateByUserID, Value)
                    _CreateByUserID = Value
                    If (Not _bSuppressDirty) Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: The date/time this record was created.(<para>DateTime(8)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("The date/time this record was created.")> _
        Public Overridable Property CreateDate() As DateTime
            Get
                Return _CreateDate
            End Get
            Set(ByVal Value As DateTime)
                ' DateTime equality compares the full value, so two times that differ only by
                ' milliseconds count as a change and are reported.
                If (_CreateDate <> Value) Then
                    ValueChanged("CreateDate", _CreateDate, Value)
                    _CreateDate = Value
                    If (Not _bSuppressDirty) Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Party ID that last modified this record.(<para>Int32(4)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Party ID that last modified this record.")> _
        Public Overridable Property ModifyByUserID() As Integer
            Get
                Return _ModifyByUserID
            End Get
            Set(ByVal Value As Integer)
                ' Same notification order as the other integer setters; no validation of the user
                ' ID is done here.
                If (_ModifyByUserID <> Value) Then
                    ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                    _ModifyByUserID = Value
                    If (Not _bSuppressDirty) Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: The last date/time this record was modified(<para>DateTime(8)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("The last date/time this record was modified")> _
        Public Overridable Property ModifyDate() As DateTime
            Get
                Return _ModifyDate
            End Get
            Set(ByVal Value As DateTime)
                ' As with CreateDate, the database default only applies when the column is written
                ' without a value; this setter just stores and reports whatever it is given.
                If (_ModifyDate <> Value) Then
                    ValueChanged("ModifyDate", _ModifyDate, Value)
                    _ModifyDate = Value
                    If (Not _bSuppressDirty) Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Property Column Mapping: Code assigned to a county. Used for assigning rights to counties. Example: County code "PIONEER" would have a right name "AccessCounty_PIONEER".  Roles that have been assigned this right will be able to access cases within that county.(<para>AnsiString(50)</para>)}")]
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code assigned to a county. Used for assigning rights to counties. Example: County code ""PIONEER"" would have a right name ""AccessCounty_PIONEER"".  Roles that have been assigned this right will be able to access cases within that county.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyCode"), _
             System.ComponentModel.Category("Database Fields"), _
             System.ComponentModel.Description("Code assigned to a county. Used for assigning rights to counties. Example: County code ""PIONEER"" would have a right name ""AccessCounty_PIONEER"".  Roles that have been assigned this right will be able to access cases within that county.")> _
        Public Overridable Property CountyCode() As String
            Get
                Return _CountyCode
            End Get
            Set(ByVal Value As String)
                ' This code is the value other parts of the program build rights from, and it is
                ' stored trimmed; a Nothing argument passes this test only while the stored code
                ' is non-empty, and then the Length call throws.
                If (_CountyCode <> Value) Then
                    ' The 50-character limit matches the column's MaxLength and, as in the other
                    ' string setters, is measured before trimming.
                    If (Value.Length > 50) Then
                        Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName(), _
                                                                    System.Reflection.MethodBase.GetCurrentMethod().Name)
                    End If
                    ValueChanged("CountyCode", _CountyCode, Value)
                    ' Trimming makes "  PIONEER  " and "PIONEER" store the same code, though
                    ' assigning the padded form over the plain one still counts as a change and
                    ' raises CountyCodeChanged.
                    _CountyCode = Value.Trim()
                    If (Not _bSuppressDirty) Then RaiseEvent CountyCodeChanged(Me, System.EventArgs.Empty)
                End If
            End Set
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     Method to "intentionally" dispose of this Object</summary>
        ''' <param name="disposing">
        ''' 	The flag to indicate if the process is disposing of the Object.  If False,
        ''' 	the disposal was invoked through the Finalize method.</param>
        ''' ----------------------------------------------------------------------------
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The base class disposes first and may still use GlobalClass while doing so, which is
            ' why the reference is cleared only afterwards.
            MyBase.Dispose(disposing)
            ' Clearing the field releases this object's hold on the per-instance global object;
            ' after this, GlobalClass returns GlobalsShared.
            _GlobalClass = Nothing
        End Sub


    End Class
