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
'''Links Booked Courts to Court Dates - Individual Row Class for the tblBookedCourts Table
'''</summary>
<System.Serializable(), _
FENRIZATableInfo("tblBookedCourts", "Links Booked Courts to Court Dates", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Collection, , , "cBooledCourt", "cBooledCourts", , , , , , )> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Links Booked Courts to Court Dates - Individual Row Class for the tblBookedCourts Table")> _
Public MustInherit Class cBaseBooledCourt
    Inherits FENRIZABaseClassItem
#Region "Class/Collection Pointer Property"
    ''' <summary>
    ''' Stays Nothing unless the constructor received a cGlobal other than Global_ClassParent. Read
    ''' it through GlobalClass, which supplies the fallback.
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
            ' A per-instance cGlobal given at construction takes precedence over the shared
            ' parent.
            If (_GlobalClass IsNot Nothing) Then
                Return (_GlobalClass)
            End If

            ' Reached when no separate cGlobal was given, and again after Dispose clears
            ' _GlobalClass. Callers then get Global_ClassParent.
            Return (Global_ClassParent)
        End Get
    End Property
#End Region

#Region "Constructors"
    '''<summary>
    '''This creates a new instance of the FENRIZA.Court Business Class Using a given database connection. 
    '''</summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared Global_ClassParent leaves _GlobalClass empty. Either way
        ' GlobalClass returns Global_ClassParent, so only a distinct instance is kept.
        If ((pGlobal IsNot Nothing) AndAlso (Not CType(pGlobal, Object) Is CType(Global_ClassParent, Object))) Then
            _GlobalClass = pGlobal
        End If
        ' pDB already went to MyBase.New. _DB_ is replaced here only by a non-null connection that
        ' differs from DataBase_Parent. Nothing or the shared connection leaves whatever
        ' MyBase.New set.
        If ((Not CType(pDB, Object) Is CType(DataBase_Parent, Object)) AndAlso (pDB IsNot Nothing)) Then
            _DB_ = pDB
        End If
        ' Init is called last, so it sees the _GlobalClass and _DB_ chosen above. Init is
        ' overridable, so an override in a derived class runs here, before that class's own field
        ' initializers.
        Init()
    End Sub
    '''<summary>
    '''This creates a new instance of the FENRIZA.Court Business Class using the default connection string to the court database. 
    '''</summary>
    Public Sub New()
        ' This overload sets no _GlobalClass and no _DB_ of its own. GlobalClass therefore always
        ' falls back to Global_ClassParent.
        MyBase.New()
        Init()
    End Sub
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so any value MyBase.Init writes to _HasChildTable is replaced by
        ' False for this table.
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
    Public Overridable ReadOnly Property ParentBooledCourts() As cBooledCourts
        Get
            ' Nothing when the item belongs to no collection. It throws InvalidCastException if
            ' ParentCollection holds a collection of another type.
            Return (CType(ParentCollection, cBooledCourts))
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
            ' Same field as BookedCourtsID.
            Return _BookedCourtsID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly: no ValueChanged call and no BookedCourtsIDChanged event,
            ' unlike the BookedCourtsID setter. Assigning through ID is not tracked as an edit.
            _BookedCourtsID = Value
        End Set
    End Property
#End Region

#Region "Event Fired on A Change on One of the Props"
    '''<summary>
    ''' Event fired when the value in the BookedCourtsID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""BookedCourtsID"" property changes.")> _
    Public Event BookedCourtsIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the CourtRoomID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CourtRoomID"" property changes.")> _
    Public Event CourtRoomIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the CourtDateID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CourtDateID"" property changes.")> _
    Public Event CourtDateIDChanged As EventHandler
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
    ''' Event fired when the value in the CourtTime property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CourtTime"" property changes.")> _
    Public Event CourtTimeChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the PriorOrDepartmentID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""PriorOrDepartmentID"" property changes.")> _
    Public Event PriorOrDepartmentIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the CourtAgencyID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""CourtAgencyID"" property changes.")> _
    Public Event CourtAgencyIDChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the Inactive property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""Inactive"" property changes.")> _
    Public Event InactiveChanged As EventHandler
    '''<summary>
    ''' Event fired when the value in the SetByUserID property changes.
    '''</summary>
    <System.ComponentModel.Category("Field Change Events")> _
    <System.ComponentModel.Description("Event fired when the value in the ""SetByUserID"" property changes.")> _
    Public Event SetByUserIDChanged As EventHandler
#End Region

#Region "Database Field Properties"
    '''<summary>
    ''' Primary Key ID for tblBluk Transactions
    ''' <para>(DB Type [int], Default [], Max Size [4], Nullable [False])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Primary Key ID for tblBluk Transactions")> _
    <DBColumn(False, DbType.Int32, True, False, "Primary Key ID for tblBluk Transactions", 4, "", "int", False, "BookedCourtsID")> _
    Public Overridable Property BookedCourtsID() As Integer
        Get
            Return (_BookedCourtsID)
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already held does nothing: no ValueChanged call and no event.
            ' Every field setter below follows this pattern.
            If _BookedCourtsID <> Value Then
                ' Runs before the assignment, so the old value is still available to pass with the
                ' new one.
                ValueChanged("BookedCourtsID", _BookedCourtsID, Value)
                _BookedCourtsID = Value
                ' _bSuppressDirty holds back only the change event. ValueChanged above has already
                ' been called either way.
                If (Not _bSuppressDirty) Then
                    RaiseEvent BookedCourtsIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 is the default for a record not yet given a key. FindByBookedCourtID(0) on the collection
    ''' matches such items.
    ''' </summary>
    Protected _BookedCourtsID As Integer = 0

    '''<summary>
    ''' ID Link to the Court Room for this Booking
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID Link to the Court Room for this Booking")> _
    <DBColumn(True, DbType.Int32, False, False, "ID Link to the Court Room for this Booking", 4, "((0))", "int", False, "CourtRoomID")> _
    Public Overridable Property CourtRoomID() As Integer
        Get
            Return (_CourtRoomID)
        End Get
        Set(ByVal Value As Integer)
            If _CourtRoomID <> Value Then
                ValueChanged("CourtRoomID", _CourtRoomID, Value)
                _CourtRoomID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent CourtRoomIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 matches the column default ((0)). An Integer cannot hold Nothing, so 0 also stands for "no
    ''' court room".
    ''' </summary>
    Protected _CourtRoomID As Integer = 0

    '''<summary>
    ''' ID linking to the Court Date
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID linking to the Court Date")> _
    <DBColumn(True, DbType.Int32, False, False, "ID linking to the Court Date", 4, "((0))", "int", False, "CourtDateID")> _
    Public Overridable Property CourtDateID() As Integer
        Get
            Return (_CourtDateID)
        End Get
        Set(ByVal Value As Integer)
            If _CourtDateID <> Value Then
                ValueChanged("CourtDateID", _CourtDateID, Value)
                _CourtDateID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent CourtDateIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 matches the column default. The collection's lookups by CourtDateID treat 0 like any other
    ''' value, so searching for 0 returns the first item with no court date.
    ''' </summary>
    Protected _CourtDateID As Integer = 0

    '''<summary>
    ''' Party ID that created this record
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record")> _
    <DBColumn(True, DbType.Int32, False, False, "Party ID that created this record", 4, "((0))", "int", False, "CreateByUserID")> _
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
    <DBColumn(True, DbType.DateTime, False, False, "The date/time this record was created.", 8, "(getdate())", "datetime", False, "CreateDate")> _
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
    ''' column accepts (year 1753), so it is not a storable date.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue

    '''<summary>
    ''' Party ID that last modified this record.
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    <DBColumn(True, DbType.Int32, False, False, "Party ID that last modified this record.", 4, "((0))", "int", False, "ModifyByUserID")> _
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
    <DBColumn(True, DbType.DateTime, False, False, "The last date/time this record was modified.", 8, "(getdate())", "datetime", False, "ModifyDate")> _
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
    ''' Time of the courtroom the payment is being made for
    ''' <para>(DB Type [nchar], Default [(' ')], Max Size [8], Nullable [False])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Time of the courtroom the payment is being made for")> _
    <DBColumn(False, DbType.String, False, False, "Time of the courtroom the payment is being made for", 8, "(' ')", "nchar")> _
    Public Overridable Property CourtTime() As String
        Get
            Return (_CourtTime)
        End Get
        Set(ByVal Value As String)
            ' Nothing is turned into String.Empty before comparing. Nothing and "" count as the
            ' same value, and _CourtTime never holds Nothing.
            If Value Is Nothing Then
                Value = String.Empty
            End If
            ' The column is fixed-width nchar, so values read back from SQL Server are
            ' space-padded. For example, "9:00" compared with a loaded "9:00    " differs here and
            ' is recorded as a change.
            If _CourtTime <> Value Then
                ValueChanged("CourtTime", _CourtTime, Value)
                _CourtTime = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent CourtTimeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The column default is a single space (' '), not the empty string held by a new instance.
    ''' </summary>
    Protected _CourtTime As String = String.Empty

    '''<summary>
    ''' Department ID (formerly Prior Name)
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Department ID (formerly Prior Name)")> _
    <DBColumn(True, DbType.Int32, False, False, "Department ID (formerly Prior Name)", 4, "((0))", "int", False, "PriorOrDepartmentID")> _
    Public Overridable Property PriorOrDepartmentID() As Integer
        Get
            Return (_PriorOrDepartmentID)
        End Get
        Set(ByVal Value As Integer)
            If _PriorOrDepartmentID <> Value Then
                ValueChanged("PriorOrDepartmentID", _PriorOrDepartmentID, Value)
                _PriorOrDepartmentID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent PriorOrDepartmentIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _PriorOrDepartmentID As Integer = 0

    '''<summary>
    ''' Court Agency ID
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Court Agency ID")> _
    <DBColumn(True, DbType.Int32, False, False, "Court Agency ID", 4, "((0))", "int", False, "CourtAgencyID")> _
    Public Overridable Property CourtAgencyID() As Integer
        Get
            Return (_CourtAgencyID)
        End Get
        Set(ByVal Value As Integer)
            If _CourtAgencyID <> Value Then
                ValueChanged("CourtAgencyID", _CourtAgencyID, Value)
                _CourtAgencyID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent CourtAgencyIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _CourtAgencyID As Integer = 0

    '''<summary>
    ''' Is this actively used
    ''' <para>(DB Type [bit], Default [(0)], Max Size [1], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Is this actively used")> _
    <DBColumn(True, DbType.Boolean, False, False, "Is this actively used", 1, "(0)", "bit", False, "Inactive")> _
    Public Overridable Property Inactive() As Boolean
        Get
            Return (_Inactive)
        End Get
        Set(ByVal Value As Boolean)
            If _Inactive <> Value Then
                ValueChanged("Inactive", _Inactive, Value)
                _Inactive = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent InactiveChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' False matches the column default (0).
    ''' </summary>
    Protected _Inactive As Boolean = False

    '''<summary>
    ''' Set by User ID
    ''' <para>(DB Type [int], Default [((0))], Max Size [4], Nullable [True])</para>
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Set by User ID")> _
    <DBColumn(True, DbType.Int32, False, False, "Set by User ID", 4, "((0))", "int", False, "SetByUserID")> _
    Public Overridable Property SetByUserID() As Integer
        Get
            Return (_SetByUserID)
        End Get
        Set(ByVal Value As Integer)
            If _SetByUserID <> Value Then
                ValueChanged("SetByUserID", _SetByUserID, Value)
                _SetByUserID = Value
                If (Not _bSuppressDirty) Then
                    RaiseEvent SetByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _SetByUserID As Integer = 0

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

        ' After this, GlobalClass returns Global_ClassParent rather than the instance given at
        ' construction.
        _GlobalClass = Nothing
       
    End Sub
#End Region
End Class
