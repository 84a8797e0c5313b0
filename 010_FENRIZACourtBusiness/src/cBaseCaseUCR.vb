' Holds one row of the tblCaseUCR table as a business item: each column has a protected backing
' field and an overridable property. Each property setter ignores an unchanged value. For a new
' value it reports the old and new values to the inherited ValueChanged, then stores the value,
' and then raises that column's own Changed event unless _bSuppressDirty is set. String columns
' are length-checked before the report and trimmed when stored. The full constructor keeps its own
' database and global object only when they differ from the shared instances on CourtDataLayer,
' and GlobalClass otherwise falls back to the shared global. Init runs from both constructors and
' marks the item as having no child table, and Dispose drops the private global reference after
' the base cleanup.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
''' <summary>
''' Base Class Item for the Item Class cCaseUCR. Only issue accessing this class directly
''' is devoid of any knowledge concerning the Child Collections this class owns.
''' </summary>
''' <remarks></remarks>
<FENRIZATableInfo("tblCaseUCR", "(tblCaseUCR table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.BusinessItem, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeModify:=False, ExcludeAudit:=False, SingleClassName:="cCaseUCR", CollectionClassName:="cCaseUCRs", _
    IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), Description("(tblCaseUCR table has no MS_Description Extended Property) - Individual Row Class for the tblCaseUCR Table"), Serializable()> _
Public MustInherit Class cBaseCaseUCR
    Inherits FENRIZABaseClassItem


    ''' <summary>
    ''' Per-instance global object. It stays Nothing whenever the row was built with the shared
    ''' global or with none, and in that case GlobalClass supplies CourtDataLayer.GlobalsShared.
    ''' Subclasses can set it because it is Protected, and Dispose resets it to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Resolves the global object for this row: the instance-specific one when _GlobalClass has
    ''' been set, otherwise CourtDataLayer.GlobalsShared. The shared value is read again on every
    ''' call rather than cached, so a row without its own global always follows whatever
    ''' GlobalsShared holds at the moment of the call.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            End If
            ' Reached for rows built with Nothing or with GlobalsShared itself, for rows made by
            ' the parameterless constructor, and after Dispose has cleared the field.
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Builds a row bound to a given database and global object. The base constructor receives pDB
    ''' first. The global and database overrides are applied afterwards, and Init runs last, once
    ''' both references are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The global is stored only when it is not the shared instance, so _GlobalClass stays
        ' Nothing in the common case. For example, passing either GlobalsShared or Nothing leaves
        ' GlobalClass returning GlobalsShared, while passing a separate cGlobal makes GlobalClass
        ' return that object for the life of the row.
        If pGlobal IsNot Nothing AndAlso _
            Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database. _DB_ is overwritten with pDB only when pDB is
        ' neither Nothing nor CourtDataLayer.DataBaseShared. Those two inputs leave _DB_ exactly
        ' as the base constructor left it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless form that relies on the base class's default construction. No global is
    ''' stored, so GlobalClass returns GlobalsShared unless a subclass assigns _GlobalClass later.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Resets the item in two steps: the base initialisation runs first, and then _HasChildTable is
    ''' forced to False. The order matters. Putting the base call second would let any value the
    ''' base Init assigns to that flag stand, and the row would no longer be treated as having no
    ''' child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Exposes the inherited ParentCollection under the cCaseUCRs name, for code that needs the
    ''' collection this row belongs to. Its attributes hide it from property grids and from data
    ''' binding, so bound grids do not show it as a column.
    ''' </summary>
    <Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseUCRs() As cCaseUCRs
        Get
            Return ParentCollection
        End Get
    End Property

#Region " Properties "
    
    ''' <summary>
    ''' Maps the base item's generic ID onto the CaseUCRID primary key. It reads and writes
    ''' _CaseUCRID directly, so setting ID skips ValueChanged and never raises CaseUCRIDChanged.
    ''' Setting CaseUCRID does both, so use that property when the key change must be tracked or
    ''' announced.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseUCRID
        End Get
        Set(ByVal vNewValue As Integer)
            _CaseUCRID = vNewValue
        End Set
    End Property
#End Region

#Region "Field Change Events"
    ''' <summary>
    ''' Each column has one Changed event. Its property setter raises it after the new value is
    ''' stored, and only when the value differed and _bSuppressDirty is False. Handlers receive Me
    ''' as sender and EventArgs.Empty, so they must read the property to get the new value; the
    ''' previous value is passed only to ValueChanged.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseUCRID"" property changes."), _
     Category("Field Change Events")> Public Event CaseUCRIDChanged As EventHandler
    <Description("Event fired when the value in the ""CaseID"" property changes."), _
     Category("Field Change Events")> Public Event CaseIDChanged As EventHandler
     <Description("Event fired when the value in the ""EventType"" property changes."), _
     Category("Field Change Events")> Public Event EventTypeChanged As EventHandler
     <Description("Event fired when the value in the ""EventDate"" property changes."), _
     Category("Field Change Events")> Public Event EventDateChanged As EventHandler
     <Description("Event fired when the value in the ""SubmitDate"" property changes."), _
     Category("Field Change Events")> Public Event SubmitDateChanged As EventHandler
     <Description("Event fired when the value in the ""SubmitStatus"" property changes."), _
     Category("Field Change Events")> Public Event SubmitStatusChanged As EventHandler
     <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
     <Description("Event fired when the value in the ""CreateDate"" property changes."), _
     Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
     <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
     <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
     <Description("Event fired when the value in the ""EventStatus"" property changes."), _
     Category("Field Change Events")> Public Event EventStatusChanged As EventHandler
     <Description("Event fired when the value in the ""JudgeID"" property changes."), _
     Category("Field Change Events")> Public Event JudgeIDChanged As EventHandler
     <Description("Event fired when the value in the ""DivisionID"" property changes."), _
     Category("Field Change Events")> Public Event DivisionIDChanged As EventHandler
     <Description("Event fired when the value in the ""CaseTypeID"" property changes."), _
     Category("Field Change Events")> Public Event CaseTypeIDChanged As EventHandler
     <Description("Event fired when the value in the ""ReopenType"" property changes."), _
     Category("Field Change Events")> Public Event ReopenTypeChanged As EventHandler
     <Description("Event fired when the value in the ""ComplexCase"" property changes."), _
     Category("Field Change Events")> Public Event ComplexCaseChanged As EventHandler
     <Description("Event fired when the value in the ""StatusChangeReason"" property changes."), _
     Category("Field Change Events")> Public Event StatusChangeReasonChanged As EventHandler
     <Description("Event fired when the value in the ""StatusChangeComment"" property changes."), _
     Category("Field Change Events")> Public Event StatusChangeCommentChanged As EventHandler
     <Description("Event fired when the value in the ""DispositionCategory"" property changes."), _
     Category("Field Change Events")> Public Event DispositionCategoryChanged As EventHandler
     <Description("Event fired when the value in the ""CaseQualifierType"" property changes."), _
     Category("Field Change Events")> Public Event CaseQualifierTypeChanged As EventHandler
     <Description("Event fired when the value in the ""CaseQualifierValue"" property changes."), _
     Category("Field Change Events")> Public Event CaseQualifierValueChanged As EventHandler
     <Description("Event fired when the value in the ""UCRCaseType"" property changes."), _
     Category("Field Change Events")> Public Event UCRCaseTypeChanged As EventHandler
     <Description("Event fired when the value in the ""ClaimAmount"" property changes."), _
     Category("Field Change Events")> Public Event ClaimAmountChanged As EventHandler
     <Description("Event fired when the value in the ""ContestedCase"" property changes."), _
     Category("Field Change Events")> Public Event ContestedCaseChanged As EventHandler
     <Description("Event fired when the value in the ""ProceedingCategory"" property changes."), _
     Category("Field Change Events")> Public Event ProceedingCategoryChanged As EventHandler
     <Description("Event fired when the value in the ""ProceedingUCRCode"" property changes."), _
     Category("Field Change Events")> Public Event ProceedingUCRCodeChanged As EventHandler
     <Description("Event fired when the value in the ""ProceedingActivity"" property changes."), _
     Category("Field Change Events")> Public Event ProceedingActivityChanged As EventHandler
     <Description("Event fired when the value in the ""DocumentStatus"" property changes."), _
     Category("Field Change Events")> Public Event DocumentStatusChanged As EventHandler
     <Description("Event fired when the value in the ""DocumentType"" property changes."), _
     Category("Field Change Events")> Public Event DocumentTypeChanged As EventHandler
     <Description("Event fired when the value in the ""DocumentUCRCode"" property changes."), _
     Category("Field Change Events")> Public Event DocumentUCRCodeChanged As EventHandler
     <Description("Event fired when the value in the ""FederalTaxReturn"" property changes."), _
     Category("Field Change Events")> Public Event FederalTaxReturnChanged As EventHandler
     <Description("Event fired when the value in the ""SourceTableName"" property changes."), _
     Category("Field Change Events")> Public Event SourceTableNameChanged As EventHandler
     <Description("Event fired when the value in the ""SourceTableID"" property changes."), _
     Category("Field Change Events")> Public Event SourceTableIDChanged As EventHandler
     <Description("Event fired when the value in the ""SupportingJudicialOfficerPartyID"" property changes."), _
     Category("Field Change Events")> Public Event SupportingJudicialOfficerPartyIDChanged As EventHandler
     <Description("Event fired when the value in the ""Jury"" property changes."), _
     Category("Field Change Events")> Public Event JuryChanged As EventHandler
#End Region

#Region "Data Properties"

#Region "CaseUCRID - Primary Key AutoInc int Column"
    ''' <summary>
    ''' Key backing field, 0 until assigned. Both CaseUCRID and ID write it, but only the CaseUCRID
    ''' path reports the change.
    ''' </summary>
    Protected _CaseUCRID As Integer = 0
        ''' <summary>
        ''' This is the only column here whose first DBColumn argument is False and whose PrimaryKey
        ''' is True. Code that walks these attributes can therefore tell the key apart from the
        ''' ordinary data columns.
        ''' </summary>
        <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseUCRID"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property CaseUCRID() As Integer
            Get
                Return _CaseUCRID
            End Get
            Set(ByVal Value As Integer)
                ' The inequality test makes assigning the current value a no-op, with no
                ' ValueChanged call and no event. ValueChanged runs before the assignment, so it
                ' sees the old value in the field as well as in its argument. For example,
                ' changing 7 to 12 passes 7 and 12, and the field becomes 12 only afterwards.
                If _CaseUCRID <> Value Then
                    ValueChanged("CaseUCRID", _CaseUCRID, Value)

                    _CaseUCRID = Value
                    ' When _bSuppressDirty is set, the field is still updated and ValueChanged is
                    ' still called. Only the CaseUCRIDChanged notification is skipped. The same
                    ' holds for every property below.
                    If Not _bSuppressDirty Then
                        RaiseEvent CaseUCRIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "CaseID - Normal int Column"
    ''' <summary>
    ''' Integer columns default to 0, so a new row reads CaseID as 0 until one is assigned. Setting
    ''' 0 on such a row is ignored by the setter and produces no change report.
    ''' </summary>
    Protected _CaseID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property CaseID() As Integer
            Get
                Return _CaseID
            End Get
            Set(ByVal Value As Integer)
                ' Same compare, report, store and notify sequence as CaseUCRID. No range check is
                ' applied, so any Integer, including 0 or a negative number, is accepted and
                ' reported.
                If _CaseID <> Value Then
                    ValueChanged("CaseID", _CaseID, Value)

                    _CaseID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "EventType - Normal Integer Column"
    ''' <summary>
    ''' Backed by a Short to match the smallint column, so only values from -32768 to 32767 can be
    ''' stored. A caller converting from Integer must stay in that range; converting 40000 to Short
    ''' throws an OverflowException before the setter ever runs.
    ''' </summary>
    Protected _EventType As Short = 0
        <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="EventType"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property EventType() As Short
            Get
                Return _EventType
            End Get
            Set(ByVal Value As Short)
                ' No list of allowed event types is consulted. Any Short that differs from the
                ' stored one is accepted, reported to ValueChanged and announced through
                ' EventTypeChanged.
                If _EventType <> Value Then
                    ValueChanged("EventType", _EventType, Value)

                    _EventType = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent EventTypeChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "EventDate - Normal date Column"
    ''' <summary>
    ''' Date columns start at Date.MinValue, so a row whose EventDate was never assigned reads that
    ''' value. Assigning Date.MinValue to such a row changes nothing.
    ''' </summary>
    Protected _EventDate As Date = Date.MinValue
        <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EventDate"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property EventDate() As Date
            Get
                Return _EventDate
            End Get
            Set(ByVal Value As Date)
                ' Date comparison includes the time of day, so moving EventDate by one second
                ' counts as a change. That shift is reported to ValueChanged and raises
                ' EventDateChanged.
                If _EventDate <> Value Then
                    ValueChanged("EventDate", _EventDate, Value)

                    _EventDate = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent EventDateChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "SubmitDate - Normal date Column"
    Protected _SubmitDate As Date = Date.MinValue
        <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SubmitDate"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property SubmitDate() As Date
            Get
                Return _SubmitDate
            End Get
            Set(ByVal Value As Date)
                ' Assigning the same date and time again is filtered out here, so repeated writes
                ' of an unchanged SubmitDate produce no extra SubmitDateChanged.
                If _SubmitDate <> Value Then
                    ValueChanged("SubmitDate", _SubmitDate, Value)

                    _SubmitDate = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent SubmitDateChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "SubmitStatus - Normal String Column"
    ''' <summary>
    ''' String columns start as String.Empty rather than Nothing, so reading any of them returns
    ''' text unless a subclass writes Nothing into the field directly.
    ''' </summary>
    Protected _SubmitStatus As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SubmitStatus"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property SubmitStatus() As String
            Get
                Return _SubmitStatus
            End Get
            Set(ByVal Value As String)
                ' VB string inequality treats Nothing and an empty string as equal, so assigning
                ' Nothing while the field is empty does nothing. When the field holds text, Value
                ' must not be Nothing, because its Length is read on the next line.
                If _SubmitStatus <> Value Then
                    ' The 255 limit matches MaxLength in DBColumn and is checked on the untrimmed
                    ' input, so surrounding spaces count. For example, 250 characters plus 6
                    ' trailing spaces throws, even though only 250 would be stored. The throw
                    ' comes before ValueChanged and the assignment, so the field and change
                    ' tracking are untouched.
                    If Value.Length > 255 Then
                        ' The exception carries the rejected value, the limit, the table name from
                        ' GetTableName and the name of the running accessor, which .NET reports
                        ' for this setter as set_SubmitStatus.
                        Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ' ValueChanged receives the untrimmed Value, but the field keeps the trimmed
                    ' copy. For "  X1  ", ValueChanged is told "  X1  ", while SubmitStatus then
                    ' reads "X1".
                    ValueChanged("SubmitStatus", _SubmitStatus, Value)

                    ' The comparison above uses the raw input, while the field holds trimmed text.
                    ' So assigning "X1 " when the field is "X1" still counts as a change: it runs
                    ' ValueChanged and raises the event even though the stored text ends up the
                    ' same.
                    _SubmitStatus = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent SubmitStatusChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "CreateByUserID - Normal int Column"
    ''' <summary>
    ''' Nothing in this class fills the creating user's ID, so it stays 0 until the property is
    ''' assigned by a caller or a subclass.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property CreateByUserID() As Integer
            Get
                Return _CreateByUserID
            End Get
            Set(ByVal Value As Integer)
                ' Audit columns go through ValueChanged exactly like the data columns, so changing
                ' the creating user is reported the same way as any other edit.
                If _CreateByUserID <> Value Then
                    ValueChanged("CreateByUserID", _CreateByUserID, Value)

                    _CreateByUserID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "CreateDate - Normal date Column"
    ''' <summary>
    ''' Defaults to Date.MinValue like the other dates. This class never sets it to the current
    ''' time, so the creation date must be supplied from outside.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
        <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property CreateDate() As Date
            Get
                Return _CreateDate
            End Get
            Set(ByVal Value As Date)
                ' As with every date here, comparison includes the time, so setting a value that
                ' differs only in seconds is reported as a change.
                If _CreateDate <> Value Then
                    ValueChanged("CreateDate", _CreateDate, Value)

                    _CreateDate = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ModifyByUserID - Normal int Column"
    ''' <summary>
    ''' ModifyByUserID and ModifyDate are not touched when other properties change. A caller must
    ''' set them explicitly if they should reflect the latest edit.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property ModifyByUserID() As Integer
            Get
                Return _ModifyByUserID
            End Get
            Set(ByVal Value As Integer)
                If _ModifyByUserID <> Value Then
                    ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

                    _ModifyByUserID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ModifyDate - Normal date Column"
    Protected _ModifyDate As Date = Date.MinValue
        <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property ModifyDate() As Date
            Get
                Return _ModifyDate
            End Get
            Set(ByVal Value As Date)
                ' Setting ModifyDate is itself reported through ValueChanged and
                ' ModifyDateChanged, so stamping the modify time counts as one more change on the
                ' row.
                If _ModifyDate <> Value Then
                    ValueChanged("ModifyDate", _ModifyDate, Value)

                    _ModifyDate = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "EventStatus - Normal String Column"
    Protected _EventStatus As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EventStatus"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property EventStatus() As String
            Get
                Return _EventStatus
            End Get
            Set(ByVal Value As String)
                ' Limit here is 100 characters, matching the DBColumn MaxLength. For example, a
                ' 101-character status throws MaxLengthExceededException and EventStatus keeps its
                ' previous value.
                If _EventStatus <> Value Then
                    If Value.Length > 100 Then
                        Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("EventStatus", _EventStatus, Value)

                    ' Trimming happens only when storing, so a status made only of spaces, such as
                    ' "   ", passes the length check and is stored as an empty string.
                    _EventStatus = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent EventStatusChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "JudgeID - Normal int Column"
    ''' <summary>
    ''' Holds an ID with no lookup or existence check in this class. 0 is both the default and an
    ''' accepted value.
    ''' </summary>
    Protected _JudgeID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JudgeID"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property JudgeID() As Integer
            Get
                Return _JudgeID
            End Get
            Set(ByVal Value As Integer)
                If _JudgeID <> Value Then
                    ValueChanged("JudgeID", _JudgeID, Value)

                    _JudgeID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent JudgeIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "DivisionID - Normal int Column"
    ''' <summary>
    ''' Plain integer column with the standard setter. Setting DivisionID does not touch JudgeID or
    ''' CaseTypeID.
    ''' </summary>
    Protected _DivisionID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DivisionID"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property DivisionID() As Integer
            Get
                Return _DivisionID
            End Get
            Set(ByVal Value As Integer)
                If _DivisionID <> Value Then
                    ValueChanged("DivisionID", _DivisionID, Value)

                    _DivisionID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent DivisionIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "CaseTypeID - Normal int Column"
    ''' <summary>
    ''' No relation between CaseTypeID and UCRCaseType is enforced here. They are set and reported
    ''' independently, so one can change without the other.
    ''' </summary>
    Protected _CaseTypeID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property CaseTypeID() As Integer
            Get
                Return _CaseTypeID
            End Get
            Set(ByVal Value As Integer)
                If _CaseTypeID <> Value Then
                    ValueChanged("CaseTypeID", _CaseTypeID, Value)

                    _CaseTypeID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent CaseTypeIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ReopenType - Normal String Column"
    Protected _ReopenType As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReopenType"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property ReopenType() As String
            Get
                Return _ReopenType
            End Get
            Set(ByVal Value As String)
                If _ReopenType <> Value Then
                    ' Uses the 50-character limit, the most common one in this class. A value of
                    ' exactly 50 characters passes because the test is strictly greater than 50.
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("ReopenType", _ReopenType, Value)

                    _ReopenType = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent ReopenTypeChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ComplexCase - Normal Boolean Column"
    ''' <summary>
    ''' Boolean columns start at False, so setting False on a new row is ignored and raises no
    ''' ComplexCaseChanged. Only a switch to True is reported.
    ''' </summary>
    Protected _ComplexCase As Boolean = False
        <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ComplexCase"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property ComplexCase() As Boolean
            Get
                Return _ComplexCase
            End Get
            Set(ByVal Value As Boolean)
                If _ComplexCase <> Value Then
                    ValueChanged("ComplexCase", _ComplexCase, Value)

                    _ComplexCase = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent ComplexCaseChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "StatusChangeReason - Normal String Column"
    Protected _StatusChangeReason As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusChangeReason"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property StatusChangeReason() As String
            Get
                Return _StatusChangeReason
            End Get
            Set(ByVal Value As String)
                ' StatusChangeReason and StatusChangeComment are separate columns. Setting one
                ' neither clears nor checks the other.
                If _StatusChangeReason <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("StatusChangeReason", _StatusChangeReason, Value)

                    _StatusChangeReason = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent StatusChangeReasonChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "StatusChangeComment - Normal String Column"
    Protected _StatusChangeComment As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusChangeComment"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property StatusChangeComment() As String
            Get
                Return _StatusChangeComment
            End Get
            Set(ByVal Value As String)
                If _StatusChangeComment <> Value Then
                    ' This is the largest limit in this class, at 500 characters, matching the
                    ' column's MaxLength. A 501-character comment is rejected before any change is
                    ' recorded.
                    If Value.Length > 500 Then
                        Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("StatusChangeComment", _StatusChangeComment, Value)

                    _StatusChangeComment = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent StatusChangeCommentChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "DispositionCategory - Normal String Column"
    Protected _DispositionCategory As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DispositionCategory"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property DispositionCategory() As String
            Get
                Return _DispositionCategory
            End Get
            Set(ByVal Value As String)
                ' Free text limited to 50 characters. No list of allowed categories is checked
                ' here, so any trimmed text within the limit is stored.
                If _DispositionCategory <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("DispositionCategory", _DispositionCategory, Value)

                    _DispositionCategory = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent DispositionCategoryChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "CaseQualifierType - Normal String Column"
    Protected _CaseQualifierType As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseQualifierType"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property CaseQualifierType() As String
            Get
                Return _CaseQualifierType
            End Get
            Set(ByVal Value As String)
                ' CaseQualifierType and CaseQualifierValue are stored in separate columns, with no
                ' check that both are filled together. Either may be empty while the other holds
                ' text.
                If _CaseQualifierType <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("CaseQualifierType", _CaseQualifierType, Value)

                    _CaseQualifierType = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent CaseQualifierTypeChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "CaseQualifierValue - Normal String Column"
    Protected _CaseQualifierValue As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseQualifierValue"), _
         Category("Database Fields"), Description("NO FIELD DESCRIPTION IN DATABASE"), _
         Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
        Public Overridable Property CaseQualifierValue() As String
            Get
                Return _CaseQualifierValue
            End Get
            Set(ByVal Value As String)
                ' Same 50-character, trimmed-on-store rule as CaseQualifierType. A length failure
                ' on one of the pair leaves the other as it was.
                If _CaseQualifierValue <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("CaseQualifierValue", _CaseQualifierValue, Value)

                    _CaseQualifierValue = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent CaseQualifierValueChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "UCRCaseType - Normal String Column"
        ''' <summary>
        ''' UCR case type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _UCRCaseType As String = String.Empty
        ''' <summary>
        ''' This and the following columns carry a database description, so, unlike the columns
        ''' above, they are not marked Obsolete. The setter still follows the same trimmed,
        ''' 50-character string pattern.
        ''' </summary>
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="UCR case type", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UCRCaseType"), _
         Category("Database Fields"), Description("UCR case type")> _
        Public Overridable Property UCRCaseType() As String
            Get
                Return _UCRCaseType
            End Get
            Set(ByVal Value As String)
                If _UCRCaseType <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("UCRCaseType", _UCRCaseType, Value)

                    _UCRCaseType = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent UCRCaseTypeChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ClaimAmount - Normal Decimal Column"
        ''' <summary>
        ''' Claim amount
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _ClaimAmount As Decimal = Nothing
        ''' <summary>
        ''' The field is initialised with Nothing, which for Decimal is 0, and the money column is
        ''' mapped as DbType.Currency. No rounding or sign check is done, so values such as 12.3456
        ''' or -5 are kept as given.
        ''' </summary>
        <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Claim amount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ClaimAmount"), _
         Category("Database Fields"), Description("Claim amount")> _
        Public Overridable Property ClaimAmount() As Decimal
            Get
                Return _ClaimAmount
            End Get
            Set(ByVal Value As Decimal)
                ' Decimal comparison is numeric, so 1.0 and 1.00 compare equal. Replacing one with
                ' the other is not a change and raises nothing.
                If _ClaimAmount <> Value Then
                    ValueChanged("ClaimAmount", _ClaimAmount, Value)

                    _ClaimAmount = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent ClaimAmountChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ContestedCase - Normal Boolean Column"
        ''' <summary>
        ''' Contested case flag
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _ContestedCase As Boolean = False
        <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Contested case flag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ContestedCase"), _
         Category("Database Fields"), Description("Contested case flag")> _
        Public Overridable Property ContestedCase() As Boolean
            Get
                Return _ContestedCase
            End Get
            Set(ByVal Value As Boolean)
                ' Setting ContestedCase to True and then back to False raises ContestedCaseChanged
                ' twice and calls ValueChanged twice. The class keeps no record that the net
                ' result is unchanged.
                If _ContestedCase <> Value Then
                    ValueChanged("ContestedCase", _ContestedCase, Value)

                    _ContestedCase = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent ContestedCaseChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ProceedingCategory - Normal String Column"
        ''' <summary>
        ''' Proceeding Category
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _ProceedingCategory As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Proceeding Category", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProceedingCategory"), _
         Category("Database Fields"), Description("Proceeding Category")> _
        Public Overridable Property ProceedingCategory() As String
            Get
                Return _ProceedingCategory
            End Get
            Set(ByVal Value As String)
                ' The three proceeding columns are assigned one at a time, and each assignment
                ' raises its own event. A handler on ProceedingCategoryChanged may therefore see
                ' ProceedingUCRCode and ProceedingActivity not yet updated.
                If _ProceedingCategory <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("ProceedingCategory", _ProceedingCategory, Value)

                    _ProceedingCategory = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent ProceedingCategoryChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ProceedingUCRCode - Normal String Column"
        ''' <summary>
        ''' Proceeding UCR Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _ProceedingUCRCode As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Proceeding UCR Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProceedingUCRCode"), _
         Category("Database Fields"), Description("Proceeding UCR Code")> _
        Public Overridable Property ProceedingUCRCode() As String
            Get
                Return _ProceedingUCRCode
            End Get
            Set(ByVal Value As String)
                ' Plain text up to 50 characters. No code table or format is checked for the
                ' proceeding code here.
                If _ProceedingUCRCode <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("ProceedingUCRCode", _ProceedingUCRCode, Value)

                    _ProceedingUCRCode = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent ProceedingUCRCodeChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "ProceedingActivity - Normal String Column"
        ''' <summary>
        ''' Proceeding Activity
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _ProceedingActivity As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Proceeding Activity", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProceedingActivity"), _
         Category("Database Fields"), Description("Proceeding Activity")> _
        Public Overridable Property ProceedingActivity() As String
            Get
                Return _ProceedingActivity
            End Get
            Set(ByVal Value As String)
                ' Completes the proceeding trio. Its own length check is the only validation, and
                ' a failure here leaves any proceeding values already assigned as they are.
                If _ProceedingActivity <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("ProceedingActivity", _ProceedingActivity, Value)

                    _ProceedingActivity = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent ProceedingActivityChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "DocumentStatus - Normal String Column"
        ''' <summary>
        ''' Document Status
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _DocumentStatus As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Document Status", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocumentStatus"), _
         Category("Database Fields"), Description("Document Status")> _
        Public Overridable Property DocumentStatus() As String
            Get
                Return _DocumentStatus
            End Get
            Set(ByVal Value As String)
                ' The three document columns follow the same pattern as the proceeding ones. Each
                ' is validated and reported on its own, so a partial update is possible if one of
                ' them throws.
                If _DocumentStatus <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("DocumentStatus", _DocumentStatus, Value)

                    _DocumentStatus = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent DocumentStatusChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "DocumentType - Normal String Column"
        ''' <summary>
        ''' Document Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _DocumentType As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Document Type", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocumentType"), _
         Category("Database Fields"), Description("Document Type")> _
        Public Overridable Property DocumentType() As String
            Get
                Return _DocumentType
            End Get
            Set(ByVal Value As String)
                ' A document type longer than 50 characters throws before ValueChanged.
                ' Surrounding spaces count toward the limit even though they are trimmed away on
                ' store.
                If _DocumentType <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("DocumentType", _DocumentType, Value)

                    _DocumentType = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent DocumentTypeChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "DocumentUCRCode - Normal String Column"
        ''' <summary>
        ''' Document UCR Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _DocumentUCRCode As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Document UCR Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocumentUCRCode"), _
         Category("Database Fields"), Description("Document UCR Code")> _
        Public Overridable Property DocumentUCRCode() As String
            Get
                Return _DocumentUCRCode
            End Get
            Set(ByVal Value As String)
                ' Like ProceedingUCRCode, this is kept as plain text without a format or lookup
                ' check. Only its length and surrounding spaces are handled.
                If _DocumentUCRCode <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("DocumentUCRCode", _DocumentUCRCode, Value)

                    _DocumentUCRCode = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent DocumentUCRCodeChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "FederalTaxReturn - Normal Boolean Column"
        ''' <summary>
        ''' Federal Tax Return
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _FederalTaxReturn As Boolean = False
        <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Federal Tax Return", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="FederalTaxReturn"), _
         Category("Database Fields"), Description("Federal Tax Return")> _
        Public Overridable Property FederalTaxReturn() As Boolean
            Get
                Return _FederalTaxReturn
            End Get
            Set(ByVal Value As Boolean)
                ' Standard Boolean setter. Because the field starts at False, the first report
                ' comes only when True is assigned.
                If _FederalTaxReturn <> Value Then
                    ValueChanged("FederalTaxReturn", _FederalTaxReturn, Value)

                    _FederalTaxReturn = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent FederalTaxReturnChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "SourceTableName - Normal String Column"
        ''' <summary>
        ''' The Benchmark Table name that triggered this CaseUCR record to create.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _SourceTableName As String = String.Empty
        <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Benchmark Table name that triggered this CaseUCR record to create.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName"), _
         Category("Database Fields"), Description("The Benchmark Table name that triggered this CaseUCR record to create.")> _
        Public Overridable Property SourceTableName() As String
            Get
                Return _SourceTableName
            End Get
            Set(ByVal Value As String)
                ' This class does not check that the named table exists or that SourceTableID
                ' refers to a row in it. The name is stored trimmed, within 50 characters.
                If _SourceTableName <> Value Then
                    If Value.Length > 50 Then
                        Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                    End If
                    ValueChanged("SourceTableName", _SourceTableName, Value)

                    _SourceTableName = CType(Value, String).Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent SourceTableNameChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "SourceTableID - Normal int Column"
        ''' <summary>
        ''' The Benchmark Table ID that triggered this CaseUCR record to create.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _SourceTableID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The Benchmark Table ID that triggered this CaseUCR record to create.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID"), _
         Category("Database Fields"), Description("The Benchmark Table ID that triggered this CaseUCR record to create.")> _
        Public Overridable Property SourceTableID() As Integer
            Get
                Return _SourceTableID
            End Get
            Set(ByVal Value As Integer)
                ' 0 is the default, so a record whose source was never assigned reads an empty
                ' SourceTableName and a SourceTableID of 0.
                If _SourceTableID <> Value Then
                    ValueChanged("SourceTableID", _SourceTableID, Value)

                    _SourceTableID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent SourceTableIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "SupportingJudicialOfficerPartyID - Normal int Column"
        ''' <summary>
        ''' PartyID for a Supporting Judicial Officer
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _SupportingJudicialOfficerPartyID As Integer = 0
        <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID for a Supporting Judicial Officer", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SupportingJudicialOfficerPartyID"), _
         Category("Database Fields"), Description("PartyID for a Supporting Judicial Officer")> _
        Public Overridable Property SupportingJudicialOfficerPartyID() As Integer
            Get
                Return _SupportingJudicialOfficerPartyID
            End Get
            Set(ByVal Value As Integer)
                ' Independent of JudgeID. The two IDs are set and reported separately, and nothing
                ' here relates one to the other.
                If _SupportingJudicialOfficerPartyID <> Value Then
                    ValueChanged("SupportingJudicialOfficerPartyID", _SupportingJudicialOfficerPartyID, Value)

                    _SupportingJudicialOfficerPartyID = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent SupportingJudicialOfficerPartyIDChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#Region "Jury - Normal Boolean Column"
        ''' <summary>
        ''' Jury
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
    Protected _Jury As Boolean = False
        <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Jury", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Jury"), _
         Category("Database Fields"), Description("Jury")> _
        Public Overridable Property Jury() As Boolean
            Get
                Return _Jury
            End Get
            Set(ByVal Value As Boolean)
                ' Jury is the last column and uses the same Boolean pattern. Assigning the stored
                ' value is ignored, and only a real switch reaches ValueChanged and JuryChanged.
                If _Jury <> Value Then
                    ValueChanged("Jury", _Jury, Value)

                    _Jury = Value
                    If Not _bSuppressDirty Then
                        RaiseEvent JuryChanged(Me, System.EventArgs.Empty)
                    End If
                End If
            End Set
        End Property
#End Region

#End Region

    ''' <summary>
    ''' Base disposal runs first, and the global reference is cleared afterwards. From then on
    ''' GlobalClass returns CourtDataLayer.GlobalsShared instead of the object passed to the
    ''' constructor. The disposing flag is not checked, so the reference is cleared on both paths.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
