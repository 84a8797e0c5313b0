' Represents one row of the email type table as an abstract item class: each column has a backing
' field, an overridable property and a change event. Setters pass the old and new values to
' ValueChanged before storing, store strings trimmed, and throw before recording anything when a
' length limit is exceeded. Two child collections, automatic email fields and case emails, load on
' first read by querying rows whose EmailTypeID matches this item's ID. They are then linked back
' to this item and cached until Dispose clears them or, for AutoEmailFields, the key changes. The
' constructors decide whether the item keeps its own database and global object or falls back to
' the shared ones.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(),
    FENRIZATableInfo("tblEmailType", _
     "(tblEmailType table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, _
     ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEmailType", CollectionClassName:="cEmailTypes", _
     IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
    Category("Foreign Parents"), _
    Description("(tblEmailType table has no MS_Description Extended Property) - Individual Row Class for the tblEmailType Table")> _
Public MustInherit Class cBaseEmailType
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Constructors & Destructors"

    ''' <summary>
    ''' Base disposal runs first; then both cached child collections and the per-instance global
    ''' reference are dropped, so a disposed item keeps none of them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_AutoEmailFields = Nothing
        _FKT_CaseEmails = Nothing
        _GlobalClass = Nothing
    End Sub

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-Nothing global that differs from GlobalsShared is kept; passing GlobalsShared
        ' or Nothing leaves _GlobalClass as Nothing, and GlobalClass then returns the shared
        ' instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' The same rule applies to the database: only a non-Nothing database other than
        ' DataBaseShared is stored in _DB_.
        If (pDB IsNot DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
        ' Init runs after both references are settled.
        Init()
    End Sub

    ''' <summary>
    ''' Sets neither per-instance reference, so the item depends on the shared database and global
    ''' object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after the base initialization so the item reports that it has dependent rows, those
        ' exposed through AutoEmailFields and CaseEmails.
        _HasChildTable = True
    End Sub

#End Region

    ''' <summary>
    ''' Nothing means "use GlobalsShared"; only the two-argument constructor assigns it. The child
    ''' collections are built with this field itself, so they receive Nothing when the shared global
    ''' is in use.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to the shared global whenever no per-instance one was kept.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

    <Bindable(False), ListBindable(False), Browsable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentEmailTypes() As cEmailTypes
        Get
            ' DirectCast returns Nothing when ParentCollection is Nothing and throws
            ' InvalidCastException when it holds a collection of another type.
            Return DirectCast(ParentCollection, cEmailTypes)
        End Get
    End Property

#Region "Fields"

    ''' <summary>
    ''' A key of 0 marks an item whose child collections are never queried, because both loaders
    ''' require ID &gt; 0. The zero, empty and MinValue defaults are what a new item holds until
    ''' values are loaded or set.
    ''' </summary>
    Protected _EmailTypeID As Int32 = 0
    Protected _Subject As String = String.Empty
    Protected _Body As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _ProgramControl As String = String.Empty
    Protected _ToAddress As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _FromAddress As String = String.Empty
    Protected _Footer As String = String.Empty
    Protected _SendToCasePartyTypes As String = String.Empty
    Protected _DisallowEmailstoInactiveParties As Boolean = False

#End Region

#Region "ID (FENRIZABaseClassItem Overrides)"

    ''' <summary>
    ''' Reads and writes _EmailTypeID directly. Unlike the EmailTypeID setter, it calls no
    ''' ValueChanged, raises no event and keeps the cached AutoEmailFields.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _EmailTypeID
        End Get
        Set(ByVal value As Integer)
            _EmailTypeID = value
        End Set
    End Property

#End Region


#Region "Field Change Events"

    ''' <summary>
    ''' Each of these events is raised only when a setter sees a different value and _bSuppressDirty
    ''' is False.
    ''' </summary>
    <Description("Event fired when the value in the ""EmailTypeID"" property changes."), _
    Category("Field Change Events")> Public Event EmailTypeIDChanged As EventHandler
    <Description("Event fired when the value in the ""Subject"" property changes."), _
    Category("Field Change Events")> Public Event SubjectChanged As EventHandler
    <Description("Event fired when the value in the ""Body"" property changes."), _
    Category("Field Change Events")> Public Event BodyChanged As EventHandler
    <Description("Event fired when the value in the ""Description"" property changes."), _
    Category("Field Change Events")> Public Event DescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""ProgramControl"" property changes."), _
    Category("Field Change Events")> Public Event ProgramControlChanged As EventHandler
    <Description("Event fired when the value in the ""ToAddress"" property changes."), _
    Category("Field Change Events")> Public Event ToAddressChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
    <Description("Event fired when the value in the ""FromAddress"" property changes."), _
    Category("Field Change Events")> Public Event FromAddressChanged As EventHandler
    <Description("Event fired when the value in the ""Footer"" property changes."), _
    Category("Field Change Events")> Public Event FooterChanged As EventHandler
    <Description("Event fired when the value in the ""SendToCasePartyTypes"" property changes."), _
    Category("Field Change Events")> Public Event SendToCasePartyTypesChanged As EventHandler
    <Description("Event fired when the value in the ""DisallowEmailstoInactiveParties"" property changes."), _
    Category("Field Change Events")> Public Event DisallowEmailstoInactivePartiesChanged As EventHandler

#End Region

#Region "Public Properties and Methods"

    <Description("The primary key for the EmailType record."), Category("Database Fields"), _
     DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for the EmailType record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EmailTypeID")> _
    Public Overridable Property EmailTypeID() As Int32
        Get
            Return _EmailTypeID
        End Get
        Set(ByVal pValue As Int32)
            ' The comparison uses the untrimmed incoming value, so assigning the current value
            ' does nothing.
            If _EmailTypeID <> pValue Then
                ' Drops the cached AutoEmailFields so the next read queries with the new key.
                ' CaseEmails stays cached.
                _FKT_AutoEmailFields = Nothing
                ' ValueChanged must run before the assignment, because it receives the old value
                ' from the field.
                ValueChanged("EmailTypeID", _EmailTypeID, pValue)
                _EmailTypeID = pValue
                If Not _bSuppressDirty Then RaiseEvent EmailTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The email subject line template to compose from."), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The email subject line template to compose from.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Subject")> _
    Public Overridable Property Subject() As String
        Get
            Return _Subject
        End Get
        Set(ByVal pValue As String)
            ' Compares the stored value with the untrimmed input. With "Hello" stored, assigning
            ' "Hello " counts as a change: ValueChanged receives "Hello " and "Hello" is stored,
            ' but the event still fires.
            If Not _Subject = pValue Then
                ValueChanged("Subject", _Subject, pValue)
                ' Only leading and trailing whitespace is removed; inner spacing of the template
                ' is kept.
                _Subject = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent SubjectChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The email body template to compose from."), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The email body template to compose from.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Body")> _
    Public Overridable Property Body() As String
        Get
            Return _Body
        End Get
        Set(ByVal pValue As String)
            ' Same trim-after-compare pattern as Subject. A body differing only in outer
            ' whitespace still counts as a change.
            If Not _Body = pValue Then
                ValueChanged("Body", _Body, pValue)
                _Body = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent BodyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The description of this email type."), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The description of this email type.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal pValue As String)
            If Not _Description = pValue Then
                ' The limit is checked before ValueChanged, so an oversize value throws and leaves
                ' the item unchanged. Length is measured before trimming, so 250 characters plus
                ' 10 trailing spaces (260) throws even though 250 would be stored.
                If pValue.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(pValue, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Description", _Description, pValue)
                _Description = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Function of email type"), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Function of email type", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProgramControl")> _
    Public Overridable Property ProgramControl() As String
        Get
            Return _ProgramControl
        End Get
        Set(ByVal pValue As String)
            If Not _ProgramControl = pValue Then
                ' The same pre-trim check with a 50-character limit. A 51-character value throws
                ' before anything is recorded.
                If pValue.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(pValue, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ProgramControl", _ProgramControl, pValue)
                _ProgramControl = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent ProgramControlChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Email address to email to"), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Email address to email to", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ToAddress")> _
     Public Overridable Property ToAddress() As String
        Get
            Return _ToAddress
        End Get
        Set(ByVal pValue As String)
            If Not _ToAddress = pValue Then
                ' The setter enforces 255 characters before trimming, using the same
                ' throw-before-record order as Description.
                If pValue.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(pValue, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ToAddress", _ToAddress, pValue)
                _ToAddress = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent ToAddressChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <Description("The user that created this record."), Category("Database Fields"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal pValue As Int32)
            ' Integer and date setters store the value as given: no trimming or range check. The
            ' first change from the default of 0 or DateTime.MinValue is reported like any other.
            If _CreateByUserID <> pValue Then
                ValueChanged("CreateByUserID", _CreateByUserID, pValue)
                _CreateByUserID = pValue
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The date/time this record was created."), Category("Database Fields"), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal pValue As DateTime)
            ' DateTime inequality compares ticks, so two values that differ only by milliseconds
            ' count as a change.
            If _CreateDate <> pValue Then
                ValueChanged("CreateDate", _CreateDate, pValue)
                _CreateDate = pValue
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The last user to modify this record. "), Category("Database Fields"), _
     DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal pValue As Int32)
            ' Same store-as-given pattern as CreateByUserID.
            If _ModifyByUserID <> pValue Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, pValue)
                _ModifyByUserID = pValue
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The last date/time this record was modified."), Category("Database Fields"), _
     DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal pValue As DateTime)
            ' Same tick-level comparison as CreateDate.
            If _ModifyDate <> pValue Then
                ValueChanged("ModifyDate", _ModifyDate, pValue)
                _ModifyDate = pValue
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <Description("The 'from' email address to use for this email type. "), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The 'from' email address to use for this email type. ", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FromAddress")> _
    Public Overridable Property FromAddress() As String
        Get
            Return _FromAddress
        End Get
        Set(ByVal pValue As String)
            If Not _FromAddress = pValue Then
                ' Same 255-character pre-trim check as Description.
                If pValue.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(pValue, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("FromAddress", _FromAddress, pValue)
                _FromAddress = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent FromAddressChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <Description("The configured footer for this EmailType record. "), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The configured footer for this EmailType record. ", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Footer")> _
    Public Overridable Property Footer() As String
        Get
            Return _Footer
        End Get
        Set(ByVal pValue As String)
            ' Same trim-after-compare pattern as Body; the footer has no length limit in this
            ' setter.
            If Not _Footer = pValue Then
                ValueChanged("Footer", _Footer, pValue)
                _Footer = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent FooterChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    <Description("A comma-delimited list of CasePartyTypes to send emails of this type to."), Category("Database Fields"), _
     DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="A comma-delimited list of CasePartyTypes to send emails of this type to.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SendToCasePartyTypes")> _
    Public Overridable Property SendToCasePartyTypes() As String
        Get
            Return _SendToCasePartyTypes
        End Get
        Set(ByVal pValue As String)
            ' The list is kept as one string; trimming touches only its ends. For example, " 2, 5
            ' " is stored as "2, 5", with the space after the comma kept.
            If Not _SendToCasePartyTypes = pValue Then
                ValueChanged("SendToCasePartyTypes", _SendToCasePartyTypes, pValue)
                _SendToCasePartyTypes = pValue.Trim
                If Not _bSuppressDirty Then RaiseEvent SendToCasePartyTypesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("If 1 do not send emails to deactivated attorneys"), Category("Database Fields"), _
     DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If 1 do not send emails to deactivated attorneys", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DisallowEmailstoInactiveParties")> _
    Public Overridable Property DisallowEmailstoInactiveParties() As Boolean
        Get
            Return _DisallowEmailstoInactiveParties
        End Get
        Set(ByVal pValue As Boolean)
            ' A Boolean can only change by flipping, so each effective assignment reports the
            ' opposite of the previous value.
            If _DisallowEmailstoInactiveParties <> pValue Then
                ValueChanged("DisallowEmailstoInactiveParties", _DisallowEmailstoInactiveParties, pValue)
                _DisallowEmailstoInactiveParties = pValue
                If Not _bSuppressDirty Then RaiseEvent DisallowEmailstoInactivePartiesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Cache for the lazily loaded child rows. Nothing means not yet loaded, discarded after a
    ''' failed load, cleared by a key change, or cleared by Dispose.
    ''' </summary>
    Protected _FKT_AutoEmailFields As cAutoEmailFields = Nothing
    Protected _FKT_CaseEmails As cCaseEmails = Nothing

    <ForeignKeyTable("tblAutoEmailField", "EmailTypeID", "tblEmailType", "EmailTypeID", CascadeSave:=True), _
     Description("Returns a Collection of rows from dbo.tblEmailType ((tblEmailType table has no MS_Description Extended Property)) based on values of EmailTypeID "), Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property AutoEmailFields() As cAutoEmailFields
        Get
            ' The collection is built only on the first read after the cache was cleared; later
            ' reads return the cached instance without querying.
            If _FKT_AutoEmailFields Is Nothing Then
                _FKT_AutoEmailFields = New cAutoEmailFields(_DB_, _GlobalClass)
                ' An item whose ID is 0 or negative skips the query and gets an empty but fully
                ' linked collection.
                If ID > 0 Then
                    ' Column list and table name come from the child collection itself; the key
                    ' value is passed as a parameter rather than concatenated. WITH (NOLOCK) is
                    ' the SQL Server hint that reads without shared locks, so uncommitted rows can
                    ' be returned.
                    Dim strSQL As String = "SELECT " & _FKT_AutoEmailFields.GetCSVListofDBFields & " FROM " & _
                     _FKT_AutoEmailFields.GetTableName & " WITH (NOLOCK) WHERE EmailTypeID = @EmailTypeID"
                    Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
                    cmd.Parameters.Add(_DB.Param("@EmailTypeID", EmailTypeID))
                    Try
                        ' On a load failure the cache is reset to Nothing so the next read retries
                        ' from scratch, and the original exception is rethrown unchanged.
                        _FKT_AutoEmailFields.Load(cmd)
                    Catch
                        _FKT_AutoEmailFields = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or fails.
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are set after loading and also for an empty collection. The
                ' DirectCast throws InvalidCastException unless the concrete item is a cEmailType.
                _FKT_AutoEmailFields.ParentItem = Me
                _FKT_AutoEmailFields.ParentEmailType = DirectCast(Me, cEmailType)
                ' InitChildClass runs last, after both parent links are in place.
                InitChildClass(_FKT_AutoEmailFields)
            End If
            Return _FKT_AutoEmailFields
        End Get
    End Property

    <ForeignKeyTable("tblCaseEmail", "EmailTypeID", "tblEmailType", "EmailTypeID", CascadeSave:=True), _
     Description("Returns a Collection of rows from dbo.tblEmailType ((tblEmailType table has no MS_Description Extended Property)) based on values of EmailTypeID "), Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseEmails() As cCaseEmails
        Get
            ' Same lazy pattern as AutoEmailFields. This cache is cleared only by Dispose or by a
            ' failed load, not by a change of EmailTypeID.
            If _FKT_CaseEmails Is Nothing Then
                _FKT_CaseEmails = New cCaseEmails(_DB_, _GlobalClass)
                ' Same ID > 0 guard: an item with key 0 gets an empty collection without any
                ' query.
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CaseEmails.GetCSVListofDBFields & " FROM " & _
                     _FKT_CaseEmails.GetTableName & " WITH (NOLOCK) WHERE EmailTypeID = @EmailTypeID"
                    Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
                    cmd.Parameters.Add(_DB.Param("@EmailTypeID", EmailTypeID))
                    Try
                        ' On failure the cache is reset and the exception rethrown, so a later
                        ' read tries the query again.
                        _FKT_CaseEmails.Load(cmd)
                    Catch
                        _FKT_CaseEmails = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Links back to this item before InitChildClass, just as AutoEmailFields does. The
                ' cast again requires the concrete type to be cEmailType.
                _FKT_CaseEmails.ParentItem = Me
                _FKT_CaseEmails.ParentEmailType = DirectCast(Me, cEmailType)
                InitChildClass(_FKT_CaseEmails)
            End If
            Return _FKT_CaseEmails
        End Get
    End Property


#End Region

End Class
