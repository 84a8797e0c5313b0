' Abstract row class for one tblCaseLien record that keeps each column in a protected field behind
' a change-tracking property. Every setter follows the same order: compare with the stored value,
' pass old and new values to the base ValueChanged, store the new value, then raise that column's
' Changed event unless _bSuppressDirty is set. The CaseLienCaseFees child collection is built on
' first read and cached; changing CaseLienID or disposing the row drops the cached copy. The
' database and global references given to the constructor are kept only when they differ from the
' shared instances, and GlobalClass falls back to GlobalsShared otherwise.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The table-info attribute binds this class to tblCaseLien and names cCaseLien and cCaseLiens as
''' its item and collection classes; the child loader below casts Me to cCaseLien, so live instances
''' are expected to be that subclass.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseLien", "Stores info regatrding Lien Judgements applied to a case", FENRIZATableInfo.eClassType.Both, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseLien", CollectionClassName:="cCaseLiens", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("Stores info regatrding Lien Judgements applied to a case - Individual Row Class for the tblCaseLien Table")> _
Public MustInherit Class cBaseCaseLien

    Inherits FENRIZABaseClassItem

#Region "Global class declaration and Reference"

    ''''Global Class pointer
    Protected _GlobalClass As cGlobal = Nothing

    ''''make a global reference, by default, to the shared global class
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A Nothing field means "use the shared instance", so the property returns
            ' GlobalsShared unless an explicit, different global object was passed to the
            ' constructor.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Initialization"

    ''' <summary>
    ''' The global object is stored only when it is neither Nothing nor GlobalsShared, which keeps
    ''' _GlobalClass Nothing in the common case and leaves the fallback to the GlobalClass property.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            ''''allow an option for explicit reference only
            _GlobalClass = pGlobal
        End If

        ' The same rule applies to the database: _DB_ is assigned only for a non-null database
        ' other than DataBaseShared, and only after MyBase.New(pDB) has already run.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init is called last so it sees the references set above; because Init is overridable, a
        ' subclass override also runs from here.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments _GlobalClass stays Nothing, so GlobalClass resolves to GlobalsShared for
    ''' this row.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so any value the base assigns during its own Init is replaced and
        ' this row is marked as owning a child table, the fee rows read by CaseLienCaseFees.
        _HasChildTable = True
    End Sub

#End Region

#Region "Properties"

    <ComponentModel.Bindable(False), _
     ComponentModel.ListBindable(False), _
     ComponentModel.Browsable(False), _
     ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseLiens() As cCaseLiens
        Get
            ' CType returns Nothing when the row has no parent collection and throws
            ' InvalidCastException if the parent is a collection of another type.
            Return CType(Me.ParentCollection, cCaseLiens)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes _CaseLienID directly, so setting it skips ValueChanged, raises no
    ''' CaseLienIDChanged event and does not clear the cached fee collection, unlike the CaseLienID
    ''' setter.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseLienID
        End Get
        Set(Value As Integer)
            _CaseLienID = Value
        End Set
    End Property

#End Region  ''Properties

#Region "Events"


    ''' <summary>
    ''' Each Changed event below is raised only by its matching setter, only when the new value
    ''' differs from the stored one, and only while _bSuppressDirty is False.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseLienID"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event CaseLienIDChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""LienAmount"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event LienAmountChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""LienDate"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event LienDateChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""InterestTypeID"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event InterestTypeIDChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""InterestStartDate"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event InterestStartDateChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""SatisfyDate"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event SatisfyDateChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""LienPercentage"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event LienPercentageChanged As EventHandler

    <ComponentModel.Description("Event fired when the value in the ""VacatedDate"" property changes."), _
         ComponentModel.Category("Field Change Events")> _
    Public Event VacatedDateChanged As EventHandler

#End Region

#Region "Data Columns"

    '''Declaration of Database Table Fields as Protected Members
    Protected _CaseLienID As Integer = 0
    ''' <summary>
    ''' Integer keys start at 0, which CaseLienCaseFees treats as "not yet saved" and so does not
    ''' query the database for children.
    ''' </summary>
    Protected _CaseID As Integer = 0
    ''' <summary>
    ''' New Decimal() is zero, so assigning 0 to a fresh row is not a change and raises nothing.
    ''' </summary>
    Protected _LienAmount As Decimal = New Decimal()
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue (midnight, 1 January of year 1), so an unset date is
    ''' that value rather than a null.
    ''' </summary>
    Protected _LienDate As Date = Nothing
    Protected _InterestTypeID As Integer = 0
    Protected _InterestStartDate As Date = Nothing
    Protected _Description As String = String.Empty
    Protected _SatisfyDate As Date = Nothing
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
    Protected _LienPercentage As Decimal = New Decimal()
    Protected _VacatedDate As Date = Nothing

    '''''''''''''''''''''''''''''''''''''''''
    '''Public Properties for each Database Table Field
    '''Protected members are exposed via the associated property
    '''set methods should include validation whenever possible/necessary

    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, Data.DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseLien", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseLienID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Primary key for tblCaseLien")> _
     Public Overridable Property CaseLienID() As Integer
        Get
            Return _CaseLienID
        End Get
        Set(ByVal value As Integer)
            ' The compare makes an equal assignment a no-op. On a real change the cached fee
            ' collection is dropped first, because it was loaded for the old key, and ValueChanged
            ' is called before the field is overwritten so it can still receive the old value.
            If _CaseLienID <> value Then
                Me._FKT_CaseLienCaseFees = Nothing
                MyBase.ValueChanged("CaseLienID", _CaseLienID, value)
                _CaseLienID = value
                ' The event fires after the field is stored, so handlers reading CaseLienID see
                ' the new key.
                If Not _bSuppressDirty Then RaiseEvent CaseLienIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblCase to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("ID from tblCase to which this record is related.")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Integer)
            ' Same compare, record, store, notify order as CaseLienID, but no cached collection
            ' depends on CaseID, so nothing is cleared.
            If _CaseID <> value Then
                MyBase.ValueChanged("CaseID", _CaseID, value)
                _CaseID = value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.Currency, PrimaryKey:=False, Description:="The Total Amount of the lien.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="LienAmount"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The Total Amount of the lien.")> _
    Public Overridable Property LienAmount() As Decimal
        Get
            Return _LienAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality is numeric, so setting 1.00 when 1.0 is stored counts as no change
            ' and neither ValueChanged nor the event runs.
            If _LienAmount <> value Then
                MyBase.ValueChanged("LienAmount", _LienAmount, value)
                _LienAmount = value
                If Not _bSuppressDirty Then RaiseEvent LienAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date the lien was imposed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="LienDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date the lien was imposed.")> _
    Public Overridable Property LienDate() As Date
        Get
            Return _LienDate
        End Get
        Set(ByVal value As Date)
            ' Date comparison includes the time part, so 5 March at 00:00 and 5 March at 09:30 are
            ' different values and count as a change.
            If _LienDate <> value Then
                MyBase.ValueChanged("LienDate", _LienDate, value)
                _LienDate = value
                If Not _bSuppressDirty Then RaiseEvent LienDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblInterestType for the interest type chosen for this Lien.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestTypeID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("ID from tblInterestType for the interest type chosen for this Lien.")> _
    Public Overridable Property InterestTypeID() As Integer
        Get
            Return _InterestTypeID
        End Get
        Set(ByVal value As Integer)
            If _InterestTypeID <> value Then
                MyBase.ValueChanged("InterestTypeID", _InterestTypeID, value)
                _InterestTypeID = value
                If Not _bSuppressDirty Then RaiseEvent InterestTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date the interest applied to the casefees described in the tblCaseLienCaseFee should start.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="InterestStartDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date the interest applied to the casefees described in the tblCaseLienCaseFee should start.")> _
    Public Overridable Property InterestStartDate() As Date
        Get
            Return _InterestStartDate
        End Get
        Set(ByVal value As Date)
            If _InterestStartDate <> value Then
                MyBase.ValueChanged("InterestStartDate", _InterestStartDate, value)
                _InterestStartDate = value
                If Not _bSuppressDirty Then RaiseEvent InterestStartDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="description", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("description")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            ' Nothing is turned into String.Empty first, so the comparison and the Length check
            ' below never see a null.
            If value Is Nothing Then value = String.Empty
            If _Description <> value Then
                ' The 500-character limit is checked on the untrimmed value, so leading and
                ' trailing spaces count toward it; the throw happens before ValueChanged, so a
                ' rejected value leaves no recorded change.
                If value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                MyBase.ValueChanged("Description", _Description, value)
                ' ValueChanged above received the untrimmed text while the field stores the
                ' trimmed text; assigning "abc  " over a stored "abc" therefore passes the
                ' compare, records a change and raises the event, though the stored value stays
                ' "abc".
                _Description = value.Trim()
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date this lien was satisfied.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SatisfyDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date this lien was satisfied.")> _
    Public Overridable Property SatisfyDate() As Date
        Get
            Return _SatisfyDate
        End Get
        Set(ByVal value As Date)
            ' SatisfyDate stays Date.MinValue until assigned or loaded, and the
            ' compare-before-store rule is the same as for the other date columns.
            If _SatisfyDate <> value Then
                MyBase.ValueChanged("SatisfyDate", _SatisfyDate, value)
                _SatisfyDate = value
                If Not _bSuppressDirty Then RaiseEvent SatisfyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The "((0))" default belongs to the database column; the in-memory field is already 0, so
    ''' both agree for a new row.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                MyBase.ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The "(getdate())" default is applied by the database; in memory CreateDate remains
    ''' Date.MinValue until it is assigned or the row is loaded.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate <> value Then
                MyBase.ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                MyBase.ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Like CreateDate, the in-memory ModifyDate does not update itself; callers or the base must
    ''' assign it for the change to be recorded through ValueChanged.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                MyBase.ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.Decimal, PrimaryKey:=False, Description:="The percentage amount of the lien interest.", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="LienPercentage"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The percentage amount of the lien interest.")> _
    Public Overridable Property LienPercentage() As Decimal
        Get
            Return _LienPercentage
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison is numeric here too, so only a real change in amount records a
            ' change or fires LienPercentageChanged.
            If _LienPercentage <> value Then
                MyBase.ValueChanged("LienPercentage", _LienPercentage, value)
                _LienPercentage = value
                If Not _bSuppressDirty Then RaiseEvent LienPercentageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="date and time the caselien was vacated.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VacatedDate"), _
    ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("date and time the caselien was vacated.")> _
    Public Overridable Property VacatedDate() As Date
        Get
            Return _VacatedDate
        End Get
        Set(ByVal value As Date)
            ' VacatedDate uses the same Date comparison, so a different time on the same day
            ' counts as a change.
            If _VacatedDate <> value Then
                MyBase.ValueChanged("VacatedDate", _VacatedDate, value)
                _VacatedDate = value
                If Not _bSuppressDirty Then RaiseEvent VacatedDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region  ''Declaration of Database Table Fields as Protected Members

#Region "Foreign Key Properties"

    ''Foreign Keys
    Protected _FKT_CaseLienCaseFees As cCaseLienCaseFees = Nothing

    ''' <summary>
    ''' The attribute declares that tblCaseLienCaseFee.CaseLienID refers to tblCaseLien.CaseLienID,
    ''' with CascadeSave enabled for these child rows.
    ''' </summary>
    <ForeignKeyTable("tblCaseLienCaseFee", "CaseLienID", "tblCaseLien", "CaseLienID", CascadeSave:=True), _
     ComponentModel.Description("Returns a Collection of rows from dbo.tblCaseLien (Stores info regatrding Lien Judgements applied to a case) based on values of CaseLienID "), _
     ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseLienCaseFees() As cCaseLienCaseFees
        Get
            ''Populate a new collection if necessary
            If _FKT_CaseLienCaseFees Is Nothing Then
                ' The new collection gets the _GlobalClass field, not the GlobalClass property, so
                ' in the default case it receives Nothing and the row's own database reference
                ' _DB_.
                _FKT_CaseLienCaseFees = New cCaseLienCaseFees(_DB_, _GlobalClass)

                ' The query runs only for a saved row; with ID 0, as on a new row, the result is
                ' an empty collection that is still wired to this parent below.
                If Me.ID > 0 Then
                    ' The field list and table name come from the collection itself, and the key
                    ' is passed as the @CaseLienID parameter instead of being concatenated; WITH
                    ' (NOLOCK) is a SQL Server hint that reads without shared locks and can return
                    ' uncommitted rows.
                    Dim strSQL As String = _
                    "SELECT " & _FKT_CaseLienCaseFees.GetCSVListofDBFields & " " & _
                    "FROM " & _
                        _FKT_CaseLienCaseFees.GetTableName & " WITH (NOLOCK) " & _
                    "WHERE CaseLienID = @CaseLienID"

                    ' The command is created from _DB, while the collection above was built from
                    ' _DB_.
                    Dim cmd As Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    Try
                        ' CaseLienID returns the same field as ID, so the parameter holds the key
                        ' just checked to be greater than zero.
                        cmd.Parameters.Add(_DB.Param("@CaseLienID", CaseLienID))
                        _FKT_CaseLienCaseFees.Load(cmd)
                    Catch
                        _FKT_CaseLienCaseFees = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether Load succeeded or threw.
                        cmd.Dispose()
                    End Try
                End If

                ' The parent links are set on every newly built collection, loaded or empty;
                ' CType(Me, cCaseLien) throws InvalidCastException if this object is not a
                ' cCaseLien.
                _FKT_CaseLienCaseFees.ParentItem = Me
                _FKT_CaseLienCaseFees.ParentCaseLien = CType(Me, cCaseLien)
                Me.InitChildClass(CType(_FKT_CaseLienCaseFees, IPTGBaseClassCollection))
            End If
            ' The same instance is returned on later reads until the CaseLienID setter or Dispose
            ' sets the field back to Nothing.
            Return _FKT_CaseLienCaseFees
        End Get
    End Property

#End Region

#Region "Dispose"

    ''' <summary>
    ''' The base dispose runs first, then the references are released; the child collection is only
    ''' dropped here, not disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKT_CaseLienCaseFees = Nothing

        ' With the field cleared, GlobalClass returns GlobalsShared from then on.
        _GlobalClass = Nothing

    End Sub

#End Region

End Class
