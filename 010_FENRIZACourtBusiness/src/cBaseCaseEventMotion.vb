' Holds one row of the tblCaseEventMotion table as a MustInherit base: one backing field and one
' overridable property per column, each tagged with DBColumn metadata that describes the column.
' Every column setter follows the same order. It compares the old and new value, calls
' ValueChanged with both, stores the new value, and then raises that column's Changed event unless
' _bSuppressDirty is set. Both constructors resolve which cGlobal and database the row uses and
' then call Init. GlobalClass and ParentCaseEventMotions expose the row's context and its owning
' cCaseEventMotions collection.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Stores info regarding particular motions declared in an event. - Individual Row Class for the tblCaseEventMotion Table
''' </summary>
<System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Stores info regarding particular motions declared in an event. - Individual Row Class for the tblCaseEventMotion Table"), System.Serializable(), FENRIZATableInfo("tblCaseEventMotion", "Stores info regarding particular motions declared in an event.", FENRIZATableInfo.eClassType.UserDefined, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEventMotion", CollectionClassName:="cCaseEventMotions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseCaseEventMotion
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region "Instance Variables -- one for each database column in the appropriate data type"

    ''' <summary>
    ''' Stays Nothing unless a constructor receives a cGlobal other than GlobalsShared, and Dispose
    ''' resets it to Nothing. GlobalClass reads it and falls back to the shared instance whenever it
    ''' is Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Starts at 0 and is read and written both by the ID override and by CaseEventMotionID, so the
    ''' two properties always report the same key.
    ''' </summary>
    Protected _CaseEventMotionID As Int32 = 0 ' Primary key for tblCaseEventMotion
    Protected _CaseEventID As Int32 = 0 ' ID from tblCaseEvent to which this record is related.
    Protected _MotionTypeID As Int32 = 0 ' ID from tblMotionType to which this record is related.
    Protected _MotionByID As Int32 = 0 ' ID from tblMotionBy to which this record is related.
    Protected _MotionResultID As Int32 = 0 ' ID from tblMotionResult to which this record is related.
    ''' <summary>
    ''' The text fields start empty rather than Nothing, and their setters store a Nothing as
    ''' an empty string, so they always hold a string.
    ''' </summary>
    Protected _Conditions As String = String.Empty ' Conditions placed on the motion by the judge.
    Protected _Comment As String = String.Empty ' Comment
    Protected _CreateByUserID As Int32 = 0 ' Party ID that created this record.
    ''' <summary>
    ''' Starts at DateTime.MinValue until a value is assigned through CreateDate or directly.
    ''' ModifyDate below starts the same way.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue ' The date/time this record was created.
    Protected _ModifyByUserID As Int32 = 0 ' Party ID that last modified this record.
    Protected _ModifyDate As DateTime = DateTime.MinValue ' The last date/time this record was modified.


#End Region

    ''' <summary>
    ''' Returns the per-instance cGlobal when one was given, or else GlobalsShared. For example, a
    ''' row built with the parameterless constructor, or one that has been disposed, gets
    ''' GlobalsShared here.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs the base constructor with pDB first and then decides which context objects to keep for
    ''' this instance. Init runs last, after _GlobalClass and _DB_ have been settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A cGlobal is kept only when it is non-null and is not the shared instance. Passing
        ' Nothing or GlobalsShared leaves _GlobalClass as Nothing, so GlobalClass keeps following
        ' the shared object.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is overwritten only for a database that is neither Nothing nor the shared one.
        ' Passing either of those leaves _DB_ as the base constructor set it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init is overridable, so an override in a derived class runs here, during construction,
        ' before the derived constructor's own body.
        Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass as Nothing and does not touch _DB_ here, so the row relies on the shared
    ''' context until something else supplies one.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Initialize any instance variables used internally.
    ''' </summary>
    ''' <remarks>Called during constructor.</remarks>
    Public Overrides Sub Init()
        ' The base Init runs first, so setting _HasChildTable to False afterwards wins over any
        ' value the base assigned. This row type declares no child table.
        MyBase.Init()
        _HasChildTable = False
    End Sub

    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseEventMotions() As cCaseEventMotions
        Get
            ' Casts the base ParentCollection to cCaseEventMotions. A Nothing parent yields
            ' Nothing, while a parent of any other type makes CType throw InvalidCastException.
            Return CType(ParentCollection, cCaseEventMotions)
        End Get
    End Property

    ''' <summary>
    ''' Shares the backing field with CaseEventMotionID, but this setter writes the field directly.
    ''' It calls no ValueChanged and raises no CaseEventMotionIDChanged. For example, setting ID
    ''' from 0 to 12 changes the key silently, whereas setting CaseEventMotionID to 12 goes through
    ''' change tracking.
    ''' </summary>
    Public Overrides Property ID As Integer
        Get
            Return _CaseEventMotionID
        End Get
        Set(value As Integer)
            _CaseEventMotionID = value
        End Set
    End Property

#Region " Field Changed Events "

    ''' <summary>
    ''' Each event below fires from its property setter only after the new value is stored. It fires
    ''' only when the value actually differed and _bSuppressDirty is False, so handlers always read
    ''' the new value from the sender.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseEventMotionID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CaseEventMotionIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CaseEventID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CaseEventIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""MotionTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event MotionTypeIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""MotionByID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event MotionByIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""MotionResultID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event MotionResultIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Conditions"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ConditionsChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Comment"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CommentChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler

#End Region

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' Primary key for tblCaseEventMotion
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseEventMotion", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventMotionID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key for tblCaseEventMotion")> _
    Public Overridable Property CaseEventMotionID As Int32
        Get
            Return _CaseEventMotionID
        End Get
        Set(value As Int32)
            ' An equal value returns without calling ValueChanged or raising the event. For
            ' example, setting 7 when the field already holds 7 does nothing at all.
            If _CaseEventMotionID <> value Then
                ' ValueChanged is called before the assignment so that it receives the old value
                ' while the field still holds it. Moving the assignment above this call would pass
                ' the new value twice.
                ValueChanged("CaseEventMotionID", _CaseEventMotionID, value)
                _CaseEventMotionID = value
                ' _bSuppressDirty only silences the event. ValueChanged has already been called
                ' above regardless of the flag.
                If Not _bSuppressDirty Then RaiseEvent CaseEventMotionIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' ID from tblCaseEvent to which this record is related.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseEvent to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblCaseEvent to which this record is related.")> _
    Public Overridable Property CaseEventID As Int32
        Get
            Return _CaseEventID
        End Get
        Set(value As Int32)
            ' The foreign key to the owning case event follows the same compare, record, store,
            ' notify order as the primary key setter.
            If _CaseEventID <> value Then
                ValueChanged("CaseEventID", _CaseEventID, value)
                _CaseEventID = value
                If Not _bSuppressDirty Then RaiseEvent CaseEventIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' ID from tblMotionType to which this record is related.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblMotionType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MotionTypeID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblMotionType to which this record is related.")> _
    Public Overridable Property MotionTypeID As Int32
        Get
            Return _MotionTypeID
        End Get
        Set(value As Int32)
            ' Same pattern: equal values are ignored, ValueChanged gets the old and new ID, and
            ' the event depends on _bSuppressDirty.
            If _MotionTypeID <> value Then
                ValueChanged("MotionTypeID", _MotionTypeID, value)
                _MotionTypeID = value
                If Not _bSuppressDirty Then RaiseEvent MotionTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' ID from tblMotionBy to which this record is related.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblMotionBy to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MotionByID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblMotionBy to which this record is related.")> _
    Public Overridable Property MotionByID As Int32
        Get
            Return _MotionByID
        End Get
        Set(value As Int32)
            ' Same compare, record, store, notify order as the other integer key setters.
            If _MotionByID <> value Then
                ValueChanged("MotionByID", _MotionByID, value)
                _MotionByID = value
                If Not _bSuppressDirty Then RaiseEvent MotionByIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' ID from tblMotionResult to which this record is related.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblMotionResult to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MotionResultID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblMotionResult to which this record is related.")> _
    Public Overridable Property MotionResultID As Int32
        Get
            Return _MotionResultID
        End Get
        Set(value As Int32)
            ' Same pattern again. A value of 0 is stored like any other, since no range is checked
            ' here.
            If _MotionResultID <> value Then
                ValueChanged("MotionResultID", _MotionResultID, value)
                _MotionResultID = value
                If Not _bSuppressDirty Then RaiseEvent MotionResultIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' Conditions placed on the motion by the judge.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Conditions placed on the motion by the judge.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Conditions")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Conditions placed on the motion by the judge.")> _
    Public Overridable Property Conditions As String
        Get
            Return _Conditions
        End Get
        Set(value As String)
            ' VB's String <> treats Nothing and an empty string as equal, so assigning Nothing to
            ' an empty field is no change. The comparison uses the untrimmed input. For example,
            ' with the field holding "abc", assigning "abc " counts as a change. ValueChanged then
            ' receives "abc " and the event fires, even though "abc" is stored again.
            If _Conditions <> value Then
                ' ValueChanged gets the raw incoming value, which may be Nothing or untrimmed, not
                ' the string that is finally stored.
                ValueChanged("Conditions", _Conditions, value)
                ' Trim is called on value when it is not Nothing, so the stored field never holds
                ' leading or trailing white space set through this property.
                _Conditions = If(value Is Nothing, String.Empty, value.Trim)
                If Not _bSuppressDirty Then RaiseEvent ConditionsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' Comment
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comment", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Comment")> _
    Public Overridable Property Comment As String
        Get
            Return _Comment
        End Get
        Set(value As String)
            If _Comment <> value Then
                ValueChanged("Comment", _Comment, value)
                ' Comment is normalized exactly like Conditions. Nothing becomes an empty string,
                ' other input is trimmed, and the comparison above still runs against the
                ' untrimmed value.
                _Comment = If(value Is Nothing, String.Empty, value.Trim)
                If Not _bSuppressDirty Then RaiseEvent CommentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(value As Int32)
            ' The field default of 0 matches the column's DefaultValue of ((0)), so a new row and
            ' a database default agree until a creator ID is assigned.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate As DateTime
        Get
            Return _CreateDate
        End Get
        Set(value As DateTime)
            ' DateTime comparison is exact to the tick, so a value that differs only by
            ' milliseconds still counts as a change and raises CreateDateChanged.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(value As Int32)
            ' Same compare, record, store, notify order as CreateByUserID. This setter does not
            ' touch ModifyDate, so callers set the two separately.
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ' ---------------------------------------------------------------
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ' ---------------------------------------------------------------
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(value As DateTime)
            ' Follows the same tick-exact comparison as CreateDate. The setter only records the
            ' value it receives and does not stamp the current time itself.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The base Dispose runs first, and then the per-instance cGlobal reference is dropped. Any
    ''' later read of GlobalClass falls back to GlobalsShared instead of returning the released
    ''' object.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
