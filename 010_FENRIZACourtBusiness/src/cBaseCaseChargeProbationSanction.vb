' Holds one row of tblCaseChargeProbationSanction as an abstract item class, with keys for the
' charge and the probation officer, incentive and sanction dates, free-text notes and four audit
' columns. Each value lives in a protected field, and DBColumn attributes map each property to its
' column. Every column setter follows the same sequence: compare with the stored value, call
' ValueChanged with the old and new values, overwrite the field, then raise the matching Changed
' event only while _bSuppressDirty is False. The ID override reads and writes the same field as
' CaseChargeProbationSanctionID but skips that sequence. Both constructors run Init last, and
' GlobalClass falls back to the shared globals whenever the instance kept none of its own.
Imports System.ComponentModel

<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseChargeProbationSanction", "Stores enticements and sanctions related to a probation", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.BaseClass, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeProbationSanction", CollectionClassName:="cCaseChargeProbationSanctions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
 <Category("Foreign Parents")> _
 <Description("Stores enticements and sanctions related to a probation - Individual Row Class for the tblCaseChargeProbationSanction Table")> _
Public MustInherit Class cBaseCaseChargeProbationSanction
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Property Variables"

    ''' <summary>
    ''' Holds a globals object only when the constructor received one other than the shared
    ''' instance; otherwise it stays Nothing and GlobalClass returns the shared one instead.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ' DB Table Property Variables
    Protected _CaseChargeProbationSanctionID As Integer = 0
    Protected _CaseChargeID As Integer = 0
    ''' <summary>
    ''' Both dates start at Date.MinValue, so an unset date equals MinValue, and assigning MinValue
    ''' to a fresh object passes no change test and raises no event.
    ''' </summary>
    Protected _IncentiveDate As DateTime = Date.MinValue
    Protected _SanctionDate As DateTime = Date.MinValue
    ''' <summary>
    ''' Stays 0 until set or loaded, like the other integer keys, so 0 is the value an unassigned
    ''' officer reads back as.
    ''' </summary>
    Protected _ProbationOfficerID As Integer = 0
    ''' <summary>
    ''' Starts as an empty string. Through the Notes setter a Nothing value either compares
    ''' equal to "" or is stored as an empty string, so Nothing is never stored.
    ''' </summary>
    Protected _Notes As String = String.Empty
    ''' <summary>
    ''' The audit fields start at 0 and Date.MinValue in memory; the ((0)) and (getdate()) defaults
    ''' declared in the column attributes are not applied anywhere in this class.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = Date.MinValue

#End Region

#Region "Events"

#Region "Property ID Changed Events"

    ''' This event is fired when the value in the "CaseChargeProbationSanctionID" property changes.
    <Description("Event fired when the value in the ""CaseChargeProbationSanctionID"" property changes."), Category("Field Change Events")> _
    Public Event CaseChargeProbationSanctionIDChanged As EventHandler

    ''' This event is fired when the value in the "CaseChargeID" property changes.
    <Description("Event fired when the value in the ""CaseChargeID"" property changes."), Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler

    ''' This event is fired when the value in the "IncentiveDate" property changes.
    <Description("Event fired when the value in the ""IncentiveDate"" property changes."), Category("Field Change Events")> _
    Public Event IncentiveDateChanged As EventHandler

    ''' This event is fired when the value in the "SanctionDate" property changes.
    <Description("Event fired when the value in the ""SanctionDate"" property changes."), Category("Field Change Events")> _
    Public Event SanctionDateChanged As EventHandler

    ''' This event is fired when the value in the "ProbationOfficerID" property changes.
    <Description("Event fired when the value in the ""ProbationOfficerID"" property changes."), Category("Field Change Events")> _
    Public Event ProbationOfficerIDChanged As EventHandler

    ''' This event is fired when the value in the "Notes" property changes.
    <Description("Event fired when the value in the ""Notes"" property changes."), Category("Field Change Events")> _
    Public Event NotesChanged As EventHandler

    '''''''''''''''''''''''''''''''''''''''''''''' Audit Fields '''''''''''''''''''''''''''''''''''''''''''''' 
    ''' This event is fired when the value in the "CreateByUserID" property changes.
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' This event is fired when the value in the "CreateDate" property changes.
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' This event is fired when the value in the "ModifyByUserID" property changes.
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' This event is fired when the value in the "ModifyDate" property changes.
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#End Region

#Region "Properties"

    ''' <summary>
    ''' Returns the instance's own globals when the constructor kept one, otherwise the shared
    ''' globals, so parameterless construction, a Nothing pGlobal and passing the shared object
    ''' itself all end up using the same shared globals.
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

#Region "Database Only Properties"

#Region "Database Parent Classes"

    ''' Parent Type Collection, if Available
    <Description("Parent Type Collection, if Available"), Bindable(False), ListBindable(False), Browsable(False)> _
    Public Overridable ReadOnly Property ParentCaseChargeProbationSanctions() As cCaseChargeProbationSanctions
        Get
            ' DirectCast returns Nothing when there is no parent collection and throws
            ' InvalidCastException if ParentCollection is a collection of some other type.
            Return DirectCast(Me.ParentCollection, cCaseChargeProbationSanctions)
        End Get
    End Property

#End Region

#End Region

#Region "Base FENRIZA Routine Handlers"

    ''' <summary>
    ''' Base-class identity hook that shares the _CaseChargeProbationSanctionID field with the
    ''' CaseChargeProbationSanctionID property.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseChargeProbationSanctionID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly, so unlike the CaseChargeProbationSanctionID setter it
            ' never calls ValueChanged nor raises CaseChargeProbationSanctionIDChanged, even when
            ' the value differs.
            _CaseChargeProbationSanctionID = Value
        End Set
    End Property

#End Region

#Region "Database Field Properties"

    ''' Primary key/identity field for tblCaseChargeProbationSanction.
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseChargeProbationSanction.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeProbationSanctionID"), Category("Database Fields"), Description("Primary key/identity field for tblCaseChargeProbationSanction.")> _
    Public Overridable Property CaseChargeProbationSanctionID() As Integer
        Get
            Return _CaseChargeProbationSanctionID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already stored is a no-op, with no ValueChanged call and no
            ' event; the same guard opens every column setter below.
            If Not _CaseChargeProbationSanctionID = Value Then
                ' Called before the field is overwritten, so while ValueChanged runs the field
                ' still holds the old value as well as its argument.
                Me.ValueChanged("CaseChargeProbationSanctionID", _CaseChargeProbationSanctionID, Value)
                _CaseChargeProbationSanctionID = Value
                ' The field and the ValueChanged call happen regardless; only the public Changed
                ' event is withheld while _bSuppressDirty is True, and every setter in this class
                ' follows this pattern.
                If Me._bSuppressDirty = False Then
                    RaiseEvent CaseChargeProbationSanctionIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' ID from tblCaseCharge to which this record is related.
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseCharge to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID"), Category("Database Fields"), Description("ID from tblCaseCharge to which this record is related.")> _
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Integer)
            If Not _CaseChargeID = Value Then
                Me.ValueChanged("CaseChargeID", _CaseChargeID, Value)
                _CaseChargeID = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' Date of Incentive
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of Incentive", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="IncentiveDate"), Category("Database Fields"), Description("Date of Incentive")> _
    Public Overridable Property IncentiveDate() As DateTime
        Get
            Return _IncentiveDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares full ticks, so moving only the time part on the same day,
            ' for example 9:00 to 9:01, still counts as a change and raises IncentiveDateChanged.
            If Not _IncentiveDate = Value Then
                Me.ValueChanged("IncentiveDate", _IncentiveDate, Value)
                _IncentiveDate = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent IncentiveDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' Date of Sanction
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of Sanction", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SanctionDate"), Category("Database Fields"), Description("Date of Sanction")> _
    Public Overridable Property SanctionDate() As DateTime
        Get
            Return _SanctionDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _SanctionDate = Value Then
                Me.ValueChanged("SanctionDate", _SanctionDate, Value)
                _SanctionDate = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent SanctionDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' ID from tblParty of the probation officer's record.
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the probation officer's record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ProbationOfficerID"), Category("Database Fields"), Description("ID from tblParty of the probation officer's record.")> _
    Public Overridable Property ProbationOfficerID() As Integer
        Get
            Return _ProbationOfficerID
        End Get
        Set(ByVal Value As Integer)
            If Not _ProbationOfficerID = Value Then
                Me.ValueChanged("ProbationOfficerID", _ProbationOfficerID, Value)
                _ProbationOfficerID = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ProbationOfficerIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' notes
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="notes", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Notes"), Category("Database Fields"), Description("notes")> _
    Public Overridable Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed value, so padding alone counts as a change: with
            ' _Notes = "abc", assigning " abc " passes this test, ValueChanged receives "abc" and
            ' " abc ", the stored value stays "abc", and NotesChanged is still raised.
            If Not _Notes = Value Then
                Me.ValueChanged("Notes", _Notes, Value)
                ' Trimming also turns a value made only of spaces, such as "   ", into an empty
                ' string, even though it was reported to ValueChanged as a change from the
                ' previous text.
                _Notes = If(Value Is Nothing, String.Empty, Value.Trim)
                If Me._bSuppressDirty = False Then
                    RaiseEvent NotesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    '''''''''''''''''''''''''''''''''''''''''''' Audit Fields '''''''''''''''''''''''''''''''''''''''''''' 
    ''' Party ID that created this record.
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The audit setters get no special handling: they compare, report and raise events
            ' exactly like the data columns, and nothing in this class stamps them with the
            ' current user or time.
            If Not _CreateByUserID = Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' The date/time this record was created.
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _CreateDate = Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' Party ID that last modified this record.
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not _ModifyByUserID = Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' The last date/time this record was modified.
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _ModifyDate = Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#End Region

#Region "New/Init/Dispose"

    ''' <summary>
    ''' Keeps pGlobal and pDB only when each is non-null and not the shared instance from
    ''' CourtDataLayer, then calls Init, so Init and any override of it run after both fields are
    ''' settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Set Global Class Variable
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' Same rule as for pGlobal: passing Nothing or the shared database leaves _DB_ as the base
        ' constructor left it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' The parameterless form keeps no globals of its own, so GlobalClass returns the shared
    ''' globals; Init still runs after the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

    ''' <summary>
    ''' Called from both constructors once the base constructor has finished.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Assigned after MyBase.Init so this item is marked as having no child table even if the
        ' base Init sets a different value.
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Releases base resources first and then drops the reference to the instance's own globals,
    ''' after which GlobalClass returns the shared globals.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
