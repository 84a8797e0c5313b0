Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Reflection
Imports ElvaRo

''' <summary>
''' Base row class for tblDivision. It keeps one field per column, raises a change event per
''' field, and loads the tblDivisionJudge and tblCourtTypeDivision child rows on first read. A
''' cDivision may derive from it. The child properties cast Me to cDivision, so any other
''' subclass throws InvalidCastException when those properties are read.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblDivision", _
              "Stores court division information.", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cDivision", _
              CollectionClassName:="cDivisions", _
              IsAdminClass:=True, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<CategoryAttribute("Foreign Parents")> _
<DescriptionAttribute("Stores court division information. - Individual Row Class for the tblDivision Table")> _
Public MustInherit Class cBaseDivision
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Zero, empty and Date.MinValue mark fields not yet loaded or set. A DivisionID of 0 stops
    ''' the child collections from querying.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _DivisionID As Integer = 0
    Protected _DivisionCode As String = String.Empty
    Protected _DivisionName As String = String.Empty
    Protected _CaseLoadPercent As Decimal = 0D
    Protected _CountyBranchID As Integer = 0
    Protected _AssignJudgeMethod As Int16 = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Date.MinValue lies below the range of SQL datetime. The column default getdate()
    ''' supplies the real value on insert.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _CourtID As Integer = 0

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the Parent.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the shared global when none was stored. This happens when the
            ' constructor got Nothing or GlobalsShared, or when the parameterless constructor
            ' was used.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' The instance keeps a global or database reference only when it differs from the shared
    ''' one. Otherwise GlobalClass and the base class fall back to the shared instances.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

    ''' <summary>
    ''' _hasChildTable is set after the base Init, so this value wins over anything the base
    ''' sets there.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _hasChildTable = True
    End Sub


#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentDivisions() As cDivisions
        Get
            Return CType(Me.ParentCollection, cDivisions)
        End Get
    End Property

#End Region

#Region " Properties "

''' <summary>
''' Gets or sets the ID value for the underlying database record
''' </summary>
Public Overrides Property ID() As Integer
Get
Return _DivisionID
End Get
Set(ByVal Value As Integer)
_DivisionID = Value
End Set
End Property

''' <summary>Event fired when the value in the "DivisionID" field changes.  (Primary key/identity ID field for tblDivision. - BMDatabaseSchema : tblDivision : DivisionID)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""DivisionID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event DivisionIDChanged As System.EventHandler

''' <summary>Event fired when the value in the "DivisionCode" field changes.  (User defined code to identify divisions. - BMDatabaseSchema : tblDivision : DivisionCode)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""DivisionCode"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event DivisionCodeChanged As System.EventHandler

''' <summary>Event fired when the value in the "DivisionName" field changes.  (Name of the division. - BMDatabaseSchema : tblDivision : DivisionName)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""DivisionName"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event DivisionNameChanged As System.EventHandler

''' <summary>Event fired when the value in the "CaseLoadPercent" field changes.  (NO FIELD DESCRIPTION IN DATABASE - BMDatabaseSchema : tblDivision : CaseLoadPercent)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""CaseLoadPercent"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CaseLoadPercentChanged As System.EventHandler

''' <summary>Event fired when the value in the "CountyBranchID" field changes.  (CountyBranchID where the division is located.  Cases with a CountyBranchID will only assign to divisions with the same CountyBranchID. - BMDatabaseSchema : tblDivision : CountyBranchID)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""CountyBranchID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CountyBranchIDChanged As System.EventHandler

''' <summary>Event fired when the value in the "AssignJudgeMethod" field changes.  (Determines how the judge is assigned when multiple judges in the division:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Assigned by case load percentage, 3 - Assigned by even/odd case sequence number, 4 - Assigned by plaintiff last name, 5 - Assigned by defendant last name - BMDatabaseSchema : tblDivision : AssignJudgeMethod)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""AssignJudgeMethod"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event AssignJudgeMethodChanged As System.EventHandler

''' <summary>Event fired when the value in the "CreateByUserID" field changes.  (Party ID that created this record. - BMDatabaseSchema : tblDivision : CreateByUserID)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CreateByUserIDChanged As System.EventHandler

''' <summary>Event fired when the value in the "CreateDate" field changes.  (The date/time this record was created. - BMDatabaseSchema : tblDivision : CreateDate)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CreateDateChanged As System.EventHandler

''' <summary>Event fired when the value in the "ModifyByUserID" field changes.  (Party ID that last modified this record. - BMDatabaseSchema : tblDivision : ModifyByUserID)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As System.EventHandler

''' <summary>Event fired when the value in the "ModifyDate" field changes.  (The last date/time this record was modified. - BMDatabaseSchema : tblDivision : ModifyDate)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event ModifyDateChanged As System.EventHandler

''' <summary>Event fired when the value in the "CourtID" field changes.  (ID from tblCourt to which this record is related. - BMDatabaseSchema : tblDivision : CourtID)</summary>
<System.ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes.")> _
<System.ComponentModel.Category("Field Change Events")> _
Public Event CourtIDChanged As System.EventHandler

''' <summary>Primary key/identity ID field for tblDivision.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("Primary key/identity ID field for tblDivision.")> _
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblDivision.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DivisionID")> _
Public Overridable Property DivisionID() As Integer
Get
Return _DivisionID
End Get
Set(ByVal Value As Integer)
' Clearing the cached judge collection makes the next DivisionJudges read run a
' fresh query with the new ID instead of returning rows loaded for the old one.
If _DivisionID <> Value Then
	'If we have children classes we need to reset the foreign key value
	Me._FKT_DivisionJudges = Nothing
	Me._FKT_CourtTypeDivisions = Nothing
	' ValueChanged runs before the field is assigned, so it receives both the old
	' and the new value. It also runs when _bSuppressDirty is set; that flag only
	' stops the event.
	Me.ValueChanged("DivisionID", _DivisionID, Value)
	_DivisionID = Value
	' While _bSuppressDirty is set, the field and ValueChanged still update but
	' listeners get no DivisionIDChanged event.
	If Not Me._bSuppressDirty Then
		RaiseEvent DivisionIDChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>User defined code to identify divisions.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("User defined code to identify divisions.")> _
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined code to identify divisions.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DivisionCode")> _
Public Overridable Property DivisionCode() As String
Get
Return _DivisionCode
End Get
Set(ByVal Value As String)
' The comparison also uses the untrimmed value. Setting "ABC " over a stored "ABC"
' counts as a change: it calls ValueChanged, raises the event, and stores "ABC"
' again.
If _DivisionCode <> Value Then
	' The length check uses the untrimmed value. For example, 48 characters plus 3
	' trailing spaces (51) throws here, even though the stored value would only be
	' 48. Passing Nothing when the stored code is not empty clears the
	' field to an empty string.
	If Value Is Nothing Then Value = String.Empty
	If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), MethodBase.GetCurrentMethod().Name)
	Me.ValueChanged("DivisionCode", _DivisionCode, Value)
	_DivisionCode = Value.Trim
	If Not Me._bSuppressDirty Then
		RaiseEvent DivisionCodeChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>Name of the division.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("Name of the division.")> _
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of the division.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DivisionName")> _
Public Overridable Property DivisionName() As String
Get
Return _DivisionName
End Get
Set(ByVal Value As String)
If _DivisionName <> Value Then
	' Same rule as DivisionCode: the untrimmed value must be no longer than 255
	' characters, and the trim happens after the check.
	If Value Is Nothing Then Value = String.Empty
	If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName(), MethodBase.GetCurrentMethod().Name)
	Me.ValueChanged("DivisionName", _DivisionName, Value)
	_DivisionName = Value.Trim
	If Not Me._bSuppressDirty Then
		RaiseEvent DivisionNameChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>NO FIELD DESCRIPTION IN DATABASE</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE")> _
<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="CaseLoadPercent")> _
Public Overridable Property CaseLoadPercent() As Decimal
Get
Return _CaseLoadPercent
End Get
Set(ByVal Value As Decimal)
' The Obsolete attribute on this property makes every compiled use of
' CaseLoadPercent outside this class produce a compiler warning.
If _CaseLoadPercent <> Value Then
	Me.ValueChanged("CaseLoadPercent", _CaseLoadPercent, Value)
	_CaseLoadPercent = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent CaseLoadPercentChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>CountyBranchID where the division is located.  Cases with a CountyBranchID will only assign to divisions with the same CountyBranchID.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("CountyBranchID where the division is located.  Cases with a CountyBranchID will only assign to divisions with the same CountyBranchID.")> _
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CountyBranchID where the division is located.  Cases with a CountyBranchID will only assign to divisions with the same CountyBranchID.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CountyBranchID")> _
Public Overridable Property CountyBranchID() As Integer
Get
Return _CountyBranchID
End Get
Set(ByVal Value As Integer)
If _CountyBranchID <> Value Then
	Me.ValueChanged("CountyBranchID", _CountyBranchID, Value)
	_CountyBranchID = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent CountyBranchIDChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>Determines how the judge is assigned when multiple judges in the division:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Assigned by case load percentage, 3 - Assigned by even/odd case sequence number, 4 - Assigned by plaintiff last name, 5 - Assigned by defendant last name</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("Determines how the judge is assigned when multiple judges in the division:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Assigned by case load percentage, 3 - Assigned by even/odd case sequence number, 4 - Assigned by plaintiff last name, 5 - Assigned by defendant last name")> _
<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Determines how the judge is assigned when multiple judges in the division:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Assigned by case load percentage, 3 - Assigned by even/odd case sequence number, 4 - Assigned by plaintiff last name, 5 - Assigned by defendant last name", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="AssignJudgeMethod")> _
Public Overridable Property AssignJudgeMethod() As Int16
Get
Return _AssignJudgeMethod
End Get
Set(ByVal Value As Int16)
' Any Int16 is accepted here, although the column description lists only 0 through
' 5.
If _AssignJudgeMethod <> Value Then
	Me.ValueChanged("AssignJudgeMethod", _AssignJudgeMethod, Value)
	_AssignJudgeMethod = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent AssignJudgeMethodChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>Party ID that created this record.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("Party ID that created this record.")> _
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
Public Overridable Property CreateByUserID() As Integer
Get
Return _CreateByUserID
End Get
Set(ByVal Value As Integer)
If _CreateByUserID <> Value Then
	Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
	_CreateByUserID = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>The date/time this record was created.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("The date/time this record was created.")> _
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
Public Overridable Property CreateDate() As Date
Get
Return _CreateDate
End Get
Set(ByVal Value As Date)
' Date values compare to the tick, so any difference in time of day counts as a
' change.
If _CreateDate <> Value Then
	Me.ValueChanged("CreateDate", _CreateDate, Value)
	_CreateDate = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>Party ID that last modified this record.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("Party ID that last modified this record.")> _
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
Public Overridable Property ModifyByUserID() As Integer
Get
Return _ModifyByUserID
End Get
Set(ByVal Value As Integer)
If _ModifyByUserID <> Value Then
	Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
	_ModifyByUserID = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>The last date/time this record was modified.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("The last date/time this record was modified.")> _
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
Public Overridable Property ModifyDate() As Date
Get
Return _ModifyDate
End Get
Set(ByVal Value As Date)
If _ModifyDate <> Value Then
	Me.ValueChanged("ModifyDate", _ModifyDate, Value)
	_ModifyDate = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property

''' <summary>ID from tblCourt to which this record is related.</summary>
<CategoryAttribute("Database Fields")> _
<DescriptionAttribute("ID from tblCourt to which this record is related.")> _
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
Public Overridable Property CourtID() As Integer
Get
Return _CourtID
End Get
Set(ByVal Value As Integer)
' CourtID is flagged PrimaryKey in its DBColumn just as DivisionID is, so this
' metadata gives the row a two-column key.
If _CourtID <> Value Then
	Me.ValueChanged("CourtID", _CourtID, Value)
	_CourtID = Value
	If Not Me._bSuppressDirty Then
		RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
	End If
End If
End Set
End Property



#End Region

#Region " Foreign Tables "

    Protected _FKT_DivisionJudges As cDivisionJudges = Nothing
    <ForeignKeyTable("tblDivisionJudge", "DivisionID", "tblDivision", "DivisionID", CascadeSave:=True)> _
    <DescriptionAttribute("Returns a Collection of rows from dbo.tblDivision (Stores court division information.) based on values of DivisionID ")> _
    <CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property DivisionJudges() As cDivisionJudges
        Get
            If _FKT_DivisionJudges Is Nothing Then
                ' The collection gets _GlobalClass, not GlobalClass, so it receives Nothing
                ' when this instance uses the shared global.
                _FKT_DivisionJudges = New cDivisionJudges(Me._DB_, Me._GlobalClass)

                ' A record with ID 0 or less has no saved row. It gets an empty collection
                ' with no query, and that collection stays cached after a later save.
                If Me.ID > 0 Then
                    ' WITH (NOLOCK) reads without shared locks, so uncommitted judge rows from
                    ' other transactions can appear. The division ID goes in as a parameter,
                    ' not as text in the SQL.
                    Dim sSQL As String = "SELECT " & _FKT_DivisionJudges.GetCSVListofDBFields() & " FROM " & _FKT_DivisionJudges.GetTableName & " WITH (NOLOCK) WHERE DivisionID = @DivisionID"

                    Dim cmd As DbCommand = MyBase._DB.GetCommand(sSQL)
                    Try
                        cmd.Parameters.Add(MyBase._DB.Param("@DivisionID", Me.DivisionID))
                        _FKT_DivisionJudges.Load(cmd)
                    Catch
                        _FKT_DivisionJudges = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are set whether or not a load ran, so children added to a new
                ' record still point back here.
                _FKT_DivisionJudges.ParentItem = Me
                _FKT_DivisionJudges.ParentDivision = CType(Me, cDivision)
                Me.InitChildClass(_FKT_DivisionJudges)
            End If
            Return _FKT_DivisionJudges
        End Get
    End Property

    Protected _FKT_CourtTypeDivisions As cCourtTypeDivisions = Nothing
    <ForeignKeyTable("tblCourtTypeDivision", "DivisionID", "tblDivision", "DivisionID", CascadeSave:=True)> _
    <DescriptionAttribute("Returns a Collection of rows from dbo.tblDivision (Stores court division information.) based on values of DivisionID ")> _
    <CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CourtTypeDivisions() As cCourtTypeDivisions
        Get
            If _FKT_CourtTypeDivisions Is Nothing Then
                _FKT_CourtTypeDivisions = New cCourtTypeDivisions(Me._DB_, Me._GlobalClass)

                ' A record with ID 0 or less gets an empty, unqueried collection, and that
                ' collection stays cached.
                If Me.ID > 0 Then
                    ' Same lazy load as DivisionJudges. DivisionID's setter clears this cache
                    ' as well, so a read after a DivisionID change queries with the new ID.
                    Dim sSQL As String = "SELECT " & _FKT_CourtTypeDivisions.GetCSVListofDBFields() & " FROM " & _FKT_CourtTypeDivisions.GetTableName & " WITH (NOLOCK) WHERE DivisionID = @DivisionID"

                    Dim cmd As DbCommand = MyBase._DB.GetCommand(sSQL)
                    Try
                        cmd.Parameters.Add(MyBase._DB.Param("@DivisionID", Me.DivisionID))
                        _FKT_CourtTypeDivisions.Load(cmd)
                    Catch
                        _FKT_CourtTypeDivisions = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_CourtTypeDivisions.ParentItem = Me
                _FKT_CourtTypeDivisions.ParentDivision = CType(Me, cDivision)
                Me.InitChildClass(_FKT_CourtTypeDivisions)
            End If
            Return _FKT_CourtTypeDivisions
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The child collections and global are released only after the base class has finished its
    ''' own dispose work.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._FKT_DivisionJudges = Nothing
        Me._FKT_CourtTypeDivisions = Nothing
        Me._GlobalClass = Nothing
    End Sub

End Class
