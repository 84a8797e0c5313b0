Imports System
Imports System.Data
Imports FENRIZA
Imports FENRIZA.SharedRemoting.Bases
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Serial
Imports FENRIZA.SharedRemoting.FENRIZAExcelWriter
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces
Imports System.Collections.ObjectModel

'=============================================================================
'*****************************************************************************
'=============================================================================

'''<summary>
'''Links Judges to Court Types - Individual Row Class for the tblCourtTypeJudge Table
'''</summary>
<System.Serializable(), _
FENRIZATableInfo("tblCourtTypeJudge", "Links Judges to Court Types", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeJudge", CollectionClassName:="cCourtTypeJudges", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Links Judges to Court Types - Individual Row Class for the tblCourtTypeJudge Table")> _
Public MustInherit Class cBaseCourtTypeJudge
    Inherits FENRIZABaseClassItem
#Region "Class/Collection Pointer Property"
    ''' <summary>
    ''' Stays Nothing unless the constructor received a cGlobal other than
    ''' CourtDataLayer.GlobalsShared. GlobalClass supplies the fallback.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' This property provides a pointer to the class that is the "owner" of this collection.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-instance cGlobal given at construction takes precedence over the shared one.
            If (_GlobalClass IsNot Nothing) Then
                Return (_GlobalClass)
            End If

            ' This class falls back to CourtDataLayer.GlobalsShared. It is reached when no
            ' separate cGlobal was given, and again after Dispose.
            Return (CourtDataLayer.GlobalsShared)
        End Get
    End Property
#End Region

#Region "Constructors"
    '''<summary>
    '''This creates a new instance of the FENRIZA.Court Business Class Using a given database connection. 
    '''</summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or CourtDataLayer.GlobalsShared leaves _GlobalClass empty. GlobalClass
        ' then returns the shared instance anyway.
        If ((pGlobal IsNot Nothing) AndAlso (Not CType(pGlobal, Object) Is CType(CourtDataLayer.GlobalsShared, Object))) Then
            _GlobalClass = pGlobal
        End If
        ' pDB already went to MyBase.New. _DB_ is replaced only by a non-null connection other
        ' than CourtDataLayer.DataBaseShared.
        If ((Not CType(pDB, Object) Is CType(CourtDataLayer.DataBaseShared, Object)) AndAlso (pDB IsNot Nothing)) Then
            _DB_ = pDB
        End If
        ' Init is called last, so it sees the _GlobalClass and _DB_ chosen above. An override in a
        ' derived class runs before that class's field initializers.
        Init()
    End Sub
    '''<summary>
    '''This creates a new instance of the FENRIZA.Court Business Class using the default connection string to the court database. 
    '''</summary>
    Public Sub New()
        ' No _GlobalClass or _DB_ is set here, so GlobalClass always falls back to
        ' CourtDataLayer.GlobalsShared.
        MyBase.New()
        Init()
    End Sub
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so any value MyBase.Init writes to _HasChildTable is replaced by
        ' False.
        _HasChildTable = False
    End Sub
#End Region

#Region "Parent Objects"
    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <System.ComponentModel.Bindable(False), _
    System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCourtTypeJudges() As cCourtTypeJudges
        Get
            ' Nothing when the item is in no collection. It throws InvalidCastException if
            ' ParentCollection is another collection type.
            Return (CType(ParentCollection, cCourtTypeJudges))
        End Get
    End Property

#End Region

#Region "ID Property"
    ''' <summary>
    ''' The ID of this record
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Overrides Property ID() As Integer
        Get
            ' Same field as CourtTypeJudgeID.
            Return _CourtTypeJudgeID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly: no ValueChanged call and no CourtTypeJudgeIDChanged
            ' event. A key set through ID is not tracked as an edit.
            _CourtTypeJudgeID = Value
        End Set
    End Property
#End Region

#Region "Event Fired on A Change on One of the Props"
    '''<summary>
    ''' Event fired when the value in the CourtTypeJudgeID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeJudgeID"" property changes.")> _
    Public Event CourtTypeJudgeIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the CourtTypeID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
    Public Event CourtTypeIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the JudgeID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
    Public Event JudgeIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the AllowAutoAssign property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""AllowAutoAssign"" property changes.")> _
    Public Event AllowAutoAssignChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the CreateByUserID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the CreateDate property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the ModifyByUserID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the ModifyDate property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the RecusalHearingJudge property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""RecusalHearingJudge"" property changes.")> _
    Public Event RecusalHearingJudgeChanged As EventHandler
#End Region

#Region "Database Field Properties"
    '''<summary>
    ''' Primary Key ID for tblCourt TypeJudge
    ''' <para>(DB Type [int], Default [], Max Size [4], Nullable [False])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Primary Key ID for tblCourt TypeJudge")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblCourt TypeJudge", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeJudgeID")> _
    Public Overridable Property CourtTypeJudgeID() As Integer
        Get
            Return (_CourtTypeJudgeID)
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value does nothing. Every setter below follows the same
            ' compare, ValueChanged, assign, event order.
            If _CourtTypeJudgeID <> Value Then
                ' Called before the assignment, so the old value is still available to pass along.
                ValueChanged("CourtTypeJudgeID", _CourtTypeJudgeID, Value)
                _CourtTypeJudgeID = Value
                ' _bSuppressDirty holds back only the change event. ValueChanged has already been
                ' called.
                If (Not _bSuppressDirty) Then
                    RaiseEvent CourtTypeJudgeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 is the default for a record not yet given a key.
    ''' </summary>
    Protected _CourtTypeJudgeID As Integer = 0

    '''<summary>
    ''' ID Link to the Court Type in tblCourtType
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID Link to the Court Type in tblCourtType")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID Link to the Court Type in tblCourtType", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return (_CourtTypeID)
        End Get
        Set(ByVal Value As Integer)
            If _CourtTypeID <> Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 matches the column default ((0)). An Integer cannot hold Nothing, so 0 also stands for "no
    ''' court type".
    ''' </summary>
    Protected _CourtTypeID As Integer = 0

    '''<summary>
    ''' Judge Party ID to the Party Table
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Judge Party ID to the Party Table")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Judge Party ID to the Party Table", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="JudgeID")> _
    Public Overridable Property JudgeID() As Integer
        Get
            Return (_JudgeID)
        End Get
        Set(ByVal Value As Integer)
            If _JudgeID <> Value Then
                ValueChanged("JudgeID", _JudgeID, Value)
                _JudgeID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 matches the column default and also stands for "no judge linked".
    ''' </summary>
    Protected _JudgeID As Integer = 0

    '''<summary>
    ''' Indicates if this judge should be used when determining which judge to auto-assign.  True = Will use this judge when auto-assigning, False = Will not use this judge when auto-assigning.
    ''' <para>(DB Type [bit], Default [((0))], Max Size [1], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if this judge should be used when determining which judge to auto-assign.  True = Will use this judge when auto-assigning, False = Will not use this judge when auto-assigning.")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this judge should be used when determining which judge to auto-assign.  True = Will use this judge when auto-assigning, False = Will not use this judge when auto-assigning.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowAutoAssign")> _
    Public Overridable Property AllowAutoAssign() As Boolean
        Get
            Return (_AllowAutoAssign)
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real change is passed to ValueChanged. Setting False on a new instance does
            ' nothing, because False is already the default.
            If _AllowAutoAssign <> Value Then
                ValueChanged("AllowAutoAssign", _AllowAutoAssign, Value)
                _AllowAutoAssign = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent AllowAutoAssignChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' False matches the column default ((0)). A new link leaves the judge out of auto-assignment
    ''' until this is set to True.
    ''' </summary>
    Protected _AllowAutoAssign As Boolean = False

    '''<summary>
    ''' Party ID that created this record
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return (_CreateByUserID)
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _CreateByUserID As Integer = 0

    '''<summary>
    ''' The date/time this record was created.
    ''' <para>(DB Type [datetime], Default [(getdate())], Max Size [8], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return (_CreateDate)
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' MinValue marks a date not yet set. It is below the earliest value a SQL Server datetime
    ''' column accepts (year 1753).
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue

    '''<summary>
    ''' Party ID that last modified this record.
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return (_ModifyByUserID)
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _ModifyByUserID As Integer = 0

    '''<summary>
    ''' The last date/time this record was modified.
    ''' <para>(DB Type [datetime], Default [(getdate())], Max Size [8], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return (_ModifyDate)
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same unset marker as _CreateDate. The column default (getdate()) applies only on the
    ''' database side.
    ''' </summary>
    Protected _ModifyDate As DateTime = DateTime.MinValue

    '''<summary>
    ''' Determines whether judge can hear recusal hearings or not
    ''' <para>(DB Type [bit], Default [], Max Size [1], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Determines whether judge can hear recusal hearings or not")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether judge can hear recusal hearings or not", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RecusalHearingJudge")> _
    Public Overridable Property RecusalHearingJudge() As Boolean
        Get
            Return (_RecusalHearingJudge)
        End Get
        Set(ByVal Value As Boolean)
            If _RecusalHearingJudge <> Value Then
                ValueChanged("RecusalHearingJudge", _RecusalHearingJudge, Value)
                _RecusalHearingJudge = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent RecusalHearingJudgeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The column metadata gives no default, but an instance starts at False. A Boolean cannot hold
    ''' Nothing, so a null column and False look the same here.
    ''' </summary>
    Protected _RecusalHearingJudge As Boolean = False

#End Region

#Region "Protected Functions"
    ''' <summary>
    ''' Disposes of this instance.
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base cleanup runs first, while _GlobalClass is still set.
        MyBase.Dispose(disposing)

        ' After this, GlobalClass returns CourtDataLayer.GlobalsShared rather than the instance
        ' given at construction.
        _GlobalClass = Nothing
       
    End Sub
#End Region
End Class
