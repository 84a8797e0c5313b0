' Maps one row of the county branch table onto an in-memory object that the FENRIZABaseClassItem
' data layer can load, track and save. Each column has a protected backing field and an
' overridable property. Its setter compares the old and new values, checks string length against
' the column size and reports the change to the base class through ValueChanged. It then stores
' the value, trimmed for strings, and raises a per-column Changed event unless _bSuppressDirty is
' set. The constructor keeps its own database and global objects only when they differ from the
' shared ones, then runs Init, and the Divisions property lazily loads this branch's child
' division rows and caches them until Dispose.
Option Explicit On
Option Strict Off

Imports System.Linq
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Abstract base for one county branch row; the attribute names cCountyBranch as the single-row
''' class and cCountyBranches as its collection, and Divisions casts Me to cCountyBranch, so
''' concrete instances are expected to be of that type.
''' </summary>
<System.Serializable(), FENRIZATableInfo("tblCountyBranch", "Stores county branch office information.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, CollectionClassName:="cCountyBranches", SingleClassName:="cCountyBranch", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Stores county branch office information. - Individual Row Class for the tblCountyBranch Table")> _
Public MustInherit Class cBaseCountyBranch
    Inherits FENRIZABaseClassItem
    ''' <summary>
    ''' Per-instance global object; it stays Nothing when the caller passed Nothing or the shared
    ''' instance itself, and GlobalClass then falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and CountyBranchID; it is 0 until assigned, and Divisions treats
    ''' any value of 0 or less as a row with no children to query.
    ''' </summary>
    Protected _CountyBranchID As Int32 = 0
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing, so assigning an empty string before
    ''' any other value counts as no change and raises nothing.
    ''' </summary>
    Protected _CountyBranchCode As String = String.Empty
    Protected _CountyBranchDescription As String = String.Empty
    Protected _EMailAddress As String = String.Empty
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _City As String = String.Empty
    Protected _State As String = String.Empty
    Protected _Zip As String = String.Empty
    Protected _Phone1 As String = String.Empty
    Protected _Phone2 As String = String.Empty
    Protected _Mobile As String = String.Empty
    Protected _Fax As String = String.Empty
    Protected _ContactName As String = String.Empty
    ''' <summary>
    ''' Audit user IDs start at 0 in memory; the ((0)) default named in the column attribute is not
    ''' applied by this class.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Date.MinValue marks a date not yet set in memory; the getdate() default in the column
    ''' attribute is not applied here.
    ''' </summary>
    Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Date.MinValue
    ''' <summary>
    ''' Resolves the global object to use: the per-instance one if the constructor stored one,
    ''' otherwise the shared GlobalsShared instance.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property
    ''' <summary>
    ''' Builds a row bound to a given database and global object; the base constructor receives pDB
    ''' first, and this constructor then decides what to keep locally.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing the global only when it is neither Nothing nor GlobalsShared keeps _GlobalClass
        ' empty in the common shared case, so GlobalClass resolves to the shared instance.
        If (Not pGlobal Is Nothing) AndAlso (pGlobal IsNot GlobalsShared) Then _GlobalClass = pGlobal
        ' _DB_ is overwritten only for a non-shared, non-Nothing database; otherwise it keeps
        ' whatever the base constructor left there.
        If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
        ' Init runs after the database and global fields are assigned, so any override of Init can
        ' already rely on them.
        Init()
    End Sub
    ''' <summary>
    ''' Parameterless form leaves _GlobalClass as Nothing, so GlobalClass always returns
    ''' GlobalsShared for rows created this way.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
    ''' <summary>
    ''' Runs base initialisation first, then flags that this table has a child table, matching the
    ''' Divisions child collection below.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCountyBranches() As cCountyBranches
        Get
            ' With Option Strict Off the base ParentCollection is converted to cCountyBranches at
            ' run time, so a parent of another collection type raises an InvalidCastException
            ' here.
            Return ParentCollection
        End Get
    End Property
    ''' <summary>
    ''' ID shares the CountyBranchID field but its setter writes the field directly, with no
    ''' comparison, no ValueChanged call and no CountyBranchIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CountyBranchID
        End Get
        Set(value As Integer)
            _CountyBranchID = value
        End Set
    End Property
    ''' <summary>
    ''' Each of these events is raised only by its own property setter, after the new value is
    ''' stored, and only when the value really changed and _bSuppressDirty is False.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CountyBranchID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CountyBranchIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CountyBranchCode"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CountyBranchCodeChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CountyBranchDescription"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CountyBranchDescriptionChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""EMailAddress"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event EMailAddressChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Address1"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Address1Changed As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Address2"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Address2Changed As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""City"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CityChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""State"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event StateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Zip"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ZipChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Phone1"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Phone1Changed As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Phone2"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Phone2Changed As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Mobile"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event MobileChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Fax"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event FaxChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ContactName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ContactNameChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblCountyBranch.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CountyBranchID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key/identity ID field for tblCountyBranch.")> _
        Public Overridable Property CountyBranchID() As Int32
        Get
            Return _CountyBranchID
        End Get
        Set(value As Int32)
            ' Assigning the current key again does nothing; a new key is first reported to
            ' ValueChanged with old and new values, then stored.
            If _CountyBranchID <> value Then
                ValueChanged("CountyBranchID", _CountyBranchID, value)
                _CountyBranchID = value
                If Not _bSuppressDirty Then RaiseEvent CountyBranchIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined code to identify county branch offices.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyBranchCode"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("User defined code to identify county branch offices.")> _
        Public Overridable Property CountyBranchCode() As String
        Get
            Return _CountyBranchCode
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing as an empty string, so assigning Nothing while
            ' the field is empty is ignored, while assigning Nothing over a non-empty value
            ' reaches value.Length and throws a NullReferenceException.
            If _CountyBranchCode <> value Then
                ' The 50-character limit matches the column's MaxLength and is checked before
                ' trimming, so a 48-character code with three trailing spaces (51 characters)
                ' throws even though its trimmed form would fit.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged is called before the field is overwritten and receives the
                ' untrimmed value, so it sees exactly what the caller assigned.
                ValueChanged("CountyBranchCode", _CountyBranchCode, value)
                ' Only the trimmed text is kept, so assigning " X" over a stored "X" passes the
                ' comparison above, reports a change and raises the event, yet leaves the stored
                ' value as "X".
                _CountyBranchCode = value.Trim
                ' The event fires after the field is updated, so handlers reading CountyBranchCode
                ' already see the trimmed new value; ValueChanged has been called even when the
                ' event is suppressed.
                If Not _bSuppressDirty Then RaiseEvent CountyBranchCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description/name of branch office.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyBranchDescription"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Description/name of branch office.")> _
        Public Overridable Property CountyBranchDescription() As String
        Get
            Return _CountyBranchDescription
        End Get
        Set(value As String)
            If _CountyBranchDescription <> value Then
                ' Same compare, check, report, trim and notify order as the code setter, with the
                ' limit raised to 255 to match this column's size.
                If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CountyBranchDescription", _CountyBranchDescription, value)
                _CountyBranchDescription = value.Trim
                If Not _bSuppressDirty Then RaiseEvent CountyBranchDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Primary Branch office e-mail address.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EMailAddress"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Branch office e-mail address.")> _
        Public Overridable Property EMailAddress() As String
        Get
            Return _EMailAddress
        End Get
        Set(value As String)
            If _EMailAddress <> value Then
                ' The limit of 50 applies to the raw input, including any leading or trailing
                ' spaces that the next steps remove.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("EMailAddress", _EMailAddress, value)
                _EMailAddress = value.Trim
                If Not _bSuppressDirty Then RaiseEvent EMailAddressChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 1 of branch’s address.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Line 1 of branch’s address.")> _
        Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(value As String)
            If _Address1 <> value Then
                ' Address lines allow 100 characters, twice the limit of the other short text
                ' columns.
                If value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Address1", _Address1, value)
                _Address1 = value.Trim
                If Not _bSuppressDirty Then RaiseEvent Address1Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 2 of branch’s address.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Line 2 of branch’s address.")> _
        Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(value As String)
            If _Address2 <> value Then
                If value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Address2", _Address2, value)
                _Address2 = value.Trim
                If Not _bSuppressDirty Then RaiseEvent Address2Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Branch’s city.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Branch’s city.")> _
        Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(value As String)
            If _City <> value Then
                ' City, State and Zip each accept up to 50 characters, checked on the untrimmed
                ' value before ValueChanged is called.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("City", _City, value)
                _City = value.Trim
                If Not _bSuppressDirty Then RaiseEvent CityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Branch’s state.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Branch’s state.")> _
        Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(value As String)
            If _State <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("State", _State, value)
                _State = value.Trim
                If Not _bSuppressDirty Then RaiseEvent StateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Branch’s zip code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Branch’s zip code.")> _
        Public Overridable Property Zip() As String
        Get
            Return _Zip
        End Get
        Set(value As String)
            If _Zip <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Zip", _Zip, value)
                _Zip = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ZipChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Branch’s primary phone number.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Phone1"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Branch’s primary phone number.")> _
        Public Overridable Property Phone1() As String
        Get
            Return _Phone1
        End Get
        Set(value As String)
            If _Phone1 <> value Then
                ' Phone, mobile and fax numbers are stored as free text; beyond the 50-character
                ' limit and trimming, no format is checked.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Phone1", _Phone1, value)
                _Phone1 = value.Trim
                If Not _bSuppressDirty Then RaiseEvent Phone1Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Branch’s secondary phone number.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Phone2"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Branch’s secondary phone number.")> _
        Public Overridable Property Phone2() As String
        Get
            Return _Phone2
        End Get
        Set(value As String)
            If _Phone2 <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Phone2", _Phone2, value)
                _Phone2 = value.Trim
                If Not _bSuppressDirty Then RaiseEvent Phone2Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Branch’s mobile phone number.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Mobile"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Branch’s mobile phone number.")> _
        Public Overridable Property Mobile() As String
        Get
            Return _Mobile
        End Get
        Set(value As String)
            If _Mobile <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Mobile", _Mobile, value)
                _Mobile = value.Trim
                If Not _bSuppressDirty Then RaiseEvent MobileChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Branch’s fax number.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Fax"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Branch’s fax number.")> _
        Public Overridable Property Fax() As String
        Get
            Return _Fax
        End Get
        Set(value As String)
            If _Fax <> value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Fax", _Fax, value)
                _Fax = value.Trim
                If Not _bSuppressDirty Then RaiseEvent FaxChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Primary contact name.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ContactName"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary contact name.")> _
        Public Overridable Property ContactName() As String
        Get
            Return _ContactName
        End Get
        Set(value As String)
            If _ContactName <> value Then
                ' The contact name shares the 100-character limit of the address lines.
                If value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ContactName", _ContactName, value)
                _ContactName = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ContactNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
        Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(value As Int32)
            ' The integer audit columns skip the length check and trimming and only compare,
            ' report, store and notify.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
        Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(value As DateTime)
            ' DateTime values are compared exactly, so a value that differs by any tick from the
            ' stored one counts as a change and is reported.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
        Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(value As Int32)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
        Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(value As DateTime)
            ' Nothing here updates ModifyDate or ModifyByUserID automatically when other columns
            ' change; they change only when assigned.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Cache for the child division collection; Nothing means not yet built, or cleared by a failed
    ''' load or by Dispose.
    ''' </summary>
    Protected _FKT_Divisions As cDivisions = Nothing
    ''' <summary>
    ''' The attribute links tblDivision.CountyBranchID to this table's CountyBranchID and marks the
    ''' child collection with CascadeSave set to True.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblDivision", "CountyBranchID", "tblCountyBranch", "CountyBranchID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCountyBranch (Stores county branch office information.) based on values of CountyBranchID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property Divisions() As cDivisions
        Get
            ' The collection is built once and then reused, so a row first read with ID 0 keeps
            ' its empty collection even after it later receives a key.
            If _FKT_Divisions Is Nothing Then
                ' The cache is created with the _DB_ and _GlobalClass fields, not the GlobalClass
                ' property, so the collection receives Nothing for the global when this row uses
                ' the shared one.
                _FKT_Divisions = New cDivisions(_DB_, _GlobalClass)
                ' Rows without a positive key skip the query and get an empty, parented
                ' collection, since no stored divisions can point at them yet.
                If ID > 0 Then
                    ' Builds the column list and table name from the collection itself; the SQL
                    ' Server NOLOCK hint reads without taking shared locks, so uncommitted rows
                    ' from other transactions may appear.
                    Dim SQL As String = "SELECT " & _FKT_Divisions.GetCSVListofDBFields & " FROM " & _FKT_Divisions.GetTableName & " WITH (NOLOCK) WHERE CountyBranchID = @CountyBranchID"
                    Dim cmdDivisions As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
                    Try
                        ' The branch key is passed as a parameter rather than concatenated into
                        ' the SQL text.
                        cmdDivisions.Parameters.Add(_DB.Param("@CountyBranchID", CountyBranchID))
                        _FKT_Divisions.Load(cmdDivisions)
                    Catch
                        ' Clearing the cache before rethrowing means the next read of Divisions
                        ' retries the load instead of returning a half-filled collection.
                        _FKT_Divisions = Nothing
                        Throw
                    Finally
                        ' The command is released once the collection has read its rows, or when the load fails.
                        cmdDivisions.Dispose()
                    End Try
                End If
                ' Parent links are set both for loaded and empty collections, so divisions added
                ' later know their owning branch.
                _FKT_Divisions.ParentItem = Me
                ' The cast succeeds only when the actual object is a cCountyBranch or derives from
                ' it; otherwise an InvalidCastException is thrown and the cache is left assigned
                ' but not initialised.
                _FKT_Divisions.ParentCountyBranch = CType(Me, cCountyBranch)
                ' The base class finishes setting up the child only after its parent links are in
                ' place.
                InitChildClass(_FKT_Divisions)
            End If
            Return _FKT_Divisions
        End Get
    End Property
    ''' <summary>
    ''' Base disposal runs first, then the cached divisions and the per-instance global are dropped,
    ''' so a later read of Divisions would build a new collection.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_Divisions = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
