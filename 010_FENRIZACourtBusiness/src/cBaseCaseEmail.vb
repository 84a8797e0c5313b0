' Holds one row of tblCaseEmail, which ties an email's subject, body, footer, sender address, type
' and sender details to a case, in protected fields behind change-tracked properties. Each setter
' ignores an unchanged value; otherwise it calls ValueChanged with the old and new values, stores
' the new one and raises its own Changed event unless _bSuppressDirty is set. Two read-only
' properties lazily query the child tables tblCaseDocumentService and tblCaseEmailDocument by
' CaseEmailID and cache the resulting collections. Changing CaseEmailID or calling Dispose drops
' those caches. The class is abstract, and its child loaders cast it to cCaseEmail, so concrete
' rows must be of that type.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Types
Imports ElvaRo

''' <summary>
''' Links emails to cases and stores other email related information. - Individual Row Class for the tblCaseEmail Table
''' </summary>
<[Serializable]>
<Category("Foreign Parents")>
<Description("Links emails to cases and stores other email related information. - Individual Row Class for the tblCaseEmail Table")>
<FENRIZATableInfo("tblCaseEmail", "Links emails to cases and stores other email related information.", 
      FENRIZATableInfo.eClassType.ItemClass, FENRIZATableInfo.eCollectionOrItem.Item, 
      SingleClassName:="cCaseEmail", CollectionClassName:="cCaseEmails", 
      ExcludeAudit:=False, ExcludeModify:=False, 
      IsAdminClass:=False, IsSettingsClass:=False, 
      HasGlobalPointer:=True)>
Public MustInherit Class cBaseCaseEmail
    Inherits FENRIZABaseClassItem


    ''' <summary>
    ''' Main constructor
    ''' </summary>
    ''' <param name="pDB">Database Class</param>
    ''' <param name="pGlobal">Global Class</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base class receives the database first. The checks below can then only replace _DB_
        ' and _GlobalClass with non-shared instances.
        MyBase.New(pDB)

        ' The shared global instance is never stored in _GlobalClass. Because GlobalClass falls
        ' back to GlobalsShared when the field is Nothing, passing Nothing and passing the shared
        ' instance give the same GlobalClass result.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' Passing Nothing or DataBaseShared leaves _DB_ as the base constructor left it.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs last in both constructors, so it sees the finished base object. Any subclass
        ' override of Init also runs at this point.
        Init()
    End Sub

    ''' <summary>
    ''' Alternate Constructor, if no database
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' No database or global class is recorded here, so GlobalClass returns GlobalsShared for
        ' an item built this way.
        Init()
    End Sub

    ''' <summary>
    ''' Initializes this instance.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This is set after MyBase.Init, so it overrides any value the base assigns. It marks the
        ' row as owning the child tables exposed by CaseDocumentServices and CaseEmailDocuments.
        _HasChildTable = True
    End Sub

#Region " Private Variables "
    ''' <summary>
    ''' Nothing here means the shared global; see GlobalClass. Child collections are built from this
    ''' field directly, so they receive Nothing in that case, not GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ' Fields
    Protected _CaseEmailID As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' In Visual Basic, a Date set to Nothing is Date.MinValue. An unset CreateDate, ModifyDate or
    ''' SentDate therefore reads as 1 January 0001 at midnight, not as a null.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing
    ''' <summary>
    ''' String fields start empty rather than Nothing, so the setters' comparisons and Trim calls
    ''' work on a real value until a caller assigns Nothing.
    ''' </summary>
    Protected _Subject As String = String.Empty
    Protected _Body As String = String.Empty
    Protected _FromAddress As String = String.Empty
    Protected _EmailTypeID As Int32 = 0
    Protected _CaseID As Int32 = 0
    Protected _Footer As String = String.Empty
    Protected _SentByUserID As Int32 = 0
    Protected _SentDate As Date = Nothing
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Global Class associated with this class
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not (_GlobalClass Is Nothing) Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property


    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <Bindable(False), ListBindable(False)>
    <Browsable(False), Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentCaseEmails() As cCaseEmails
        Get
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' When set it will load this item with the corresponding row from the database. When get it will return the value in the primary key property for this class.
    ''' </summary>
    ''' <value>Numeric value</value>
    ''' <returns>Numeric value</returns>
    Public Overrides Property ID() As Integer
        Get
            ' ID and CaseEmailID share _CaseEmailID, so in this class both read the same key.
            Return _CaseEmailID
        End Get
        Set(value As Integer)
            ' Assigning through ID writes the field directly. Unlike the CaseEmailID setter, it
            ' skips ValueChanged, the CaseEmailIDChanged event and the clearing of the cached
            ' child collections.
            _CaseEmailID = value
        End Set
    End Property
#End Region

#Region "ID Field Properties"

    <Description("Event fired when the value in the ""CaseEmailID"" property changes."), Category("Field Change Events")>
    Public Event CaseEmailIDChanged As EventHandler    ' Event for field level change monitoring

    ''' <summary>
    ''' Both ForeignKeyTable attributes below join their child tables on this column. Its first
    ''' DBColumn argument is False, while every other column here passes True.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this CaseEmail record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEmailID")>
    <Category("Database Fields"), Description("The primary key for this CaseEmail record. ")>
    Public Overridable Property CaseEmailID() As Int32
        Get
            Return _CaseEmailID
        End Get
        Set(ByVal Value As Int32)
            If _CaseEmailID <> Value Then
                ' The cached CaseDocumentServices and CaseEmailDocuments collections are dropped so
                ' that their next read queries with the new key instead of returning rows loaded
                ' for the old one.
                Me._FKT_CaseDocumentServices = Nothing
                Me._FKT_CaseEmailDocuments = Nothing
                ' ValueChanged is called before the field is overwritten, so it receives the old
                ' value. Every setter in this class keeps that order.
                ValueChanged("CaseEmailID", _CaseEmailID, Value)
                _CaseEmailID = Value
                ' The event fires after the field update, so handlers reading CaseEmailID see the
                ' new key. While _bSuppressDirty is True, the value still changes and ValueChanged
                ' still runs, but no event is raised.
                If _bSuppressDirty = False Then RaiseEvent CaseEmailIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Audit Field Properties"

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.Int32, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
    <Category("Database Fields"), Description("The user that created this record.")>
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")>
    Public Event CreateDateChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.DateTime, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
    <Category("Database Fields"), Description("The date/time this record was created.")>
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Dates compare by value. Assigning Nothing to an unset date compares Date.MinValue
            ' with Date.MinValue, so nothing happens.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.Int32, Description:="The last user to modify this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
    <Category("Database Fields"), Description("The last user to modify this record.")>
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.DateTime, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
    <Category("Database Fields"), Description("The last date/time this record was modified.")>
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Context Fields Properties"

    <Description("Event fired when the value in the ""Subject"" property changes."), Category("Field Change Events")>
    Public Event SubjectChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.AnsiString, Description:="The subject line of this CaseEmail record.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Subject")>
    <Category("Database Fields"), Description("The subject line of this CaseEmail record.")>
    Public Overridable Property Subject() As String
        Get
            Return _Subject
        End Get
        Set(ByVal Value As String)
            If _Subject <> Value Then
                ' The limit applies to the untrimmed text. For example, a 256-character value
                ' ending in one space throws MaxLengthExceededException, even though the trimmed
                ' value stored would be 255 characters. A Nothing value compares equal to an empty
                ' stored subject and is ignored. Otherwise, reading Length on Nothing throws
                ' NullReferenceException.
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Subject", _Subject, Value)
                ' Leading and trailing white space is removed before storing, so the getter can
                ' return a shorter string than the one assigned.
                _Subject = value.Trim
                If _bSuppressDirty = False Then RaiseEvent SubjectChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""Body"" property changes."), Category("Field Change Events")>
    Public Event BodyChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.AnsiString, Description:="The body of this CaseEmail record.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Body")>
    <Category("Database Fields"), Description("The body of this CaseEmail record.")>
    Public Overridable Property Body() As String
        Get
            Return _Body
        End Get
        Set(ByVal Value As String)
            ' Unlike Subject and FromAddress, Body is not length-checked before it is trimmed and
            ' stored.
            If _Body <> Value Then
                ValueChanged("Body", _Body, Value)
                _Body = value.Trim
                If _bSuppressDirty = False Then RaiseEvent BodyChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""FromAddress"" property changes."), Category("Field Change Events")>
    Public Event FromAddressChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.AnsiString, Description:="The email address that sent this CaseEmail record.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FromAddress")>
    <Category("Database Fields"), Description("The email address that sent this CaseEmail record.")>
    Public Overridable Property FromAddress() As String
        Get
            Return _FromAddress
        End Get
        Set(ByVal Value As String)
            If _FromAddress <> Value Then
                ' FromAddress is capped at 100 characters, matching MaxLength in its DBColumn
                ' attribute. As with Subject, the length is measured before trimming.
                If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("FromAddress", _FromAddress, Value)
                _FromAddress = value.Trim
                If _bSuppressDirty = False Then RaiseEvent FromAddressChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""EmailTypeID"" property changes."), Category("Field Change Events")>
    Public Event EmailTypeIDChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.Int32, Description:="The foreign key to the associated EmailType record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EmailTypeID")>
    <Category("Database Fields"), Description("The foreign key to the associated EmailType record.")>
    Public Overridable Property EmailTypeID() As Int32
        Get
            Return _EmailTypeID
        End Get
        Set(ByVal Value As Int32)
            ' Int32 keys default to 0. Nothing in this setter checks that a row with the new
            ' EmailTypeID exists.
            If _EmailTypeID <> Value Then
                ValueChanged("EmailTypeID", _EmailTypeID, Value)
                _EmailTypeID = Value
                If _bSuppressDirty = False Then RaiseEvent EmailTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")>
    Public Event CaseIDChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.Int32, Description:="The foreign key to the associated Case record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")>
    <Category("Database Fields"), Description("The foreign key to the associated Case record.")>
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            ' Changing CaseID only records the new key. No case is loaded, and the cached child
            ' collections are kept because they are keyed by CaseEmailID, not CaseID.
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If _bSuppressDirty = False Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""Footer"" property changes."), Category("Field Change Events")>
    Public Event FooterChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.AnsiString, Description:="The footer text for this CaseEmail record.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Footer")>
    <Category("Database Fields"), Description("The footer text for this CaseEmail record.")>
    Public Overridable Property Footer() As String
        Get
            Return _Footer
        End Get
        Set(ByVal Value As String)
            ' Like Body, Footer is trimmed but never length-checked. Assigning Nothing over a
            ' non-empty footer reaches Trim and throws NullReferenceException.
            If _Footer <> Value Then
                ValueChanged("Footer", _Footer, Value)
                _Footer = value.Trim
                If _bSuppressDirty = False Then RaiseEvent FooterChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""SentByUserID"" property changes."), Category("Field Change Events")>
    Public Event SentByUserIDChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.Int32, Description:="UserID that sent the email", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentByUserID")>
    <Category("Database Fields"), Description("UserID that sent the email")>
    Public Overridable Property SentByUserID() As Int32
        Get
            Return _SentByUserID
        End Get
        Set(ByVal Value As Int32)
            ' SentByUserID and SentDate have independent setters; changing one never updates the
            ' other.
            If _SentByUserID <> Value Then
                ValueChanged("SentByUserID", _SentByUserID, Value)
                _SentByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent SentByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Event fired when the value in the ""SentDate"" property changes."), Category("Field Change Events")>
    Public Event SentDateChanged As EventHandler    ' Event for field level change monitoring

    <DBColumn(True, DbType.DateTime, Description:="When the email was sent", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SentDate")>
    <Category("Database Fields"), Description("When the email was sent")>
    Public Overridable Property SentDate() As Date
        Get
            Return _SentDate
        End Get
        Set(ByVal Value As Date)
            If _SentDate <> Value Then
                ValueChanged("SentDate", _SentDate, Value)
                _SentDate = Value
                If _bSuppressDirty = False Then RaiseEvent SentDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Tables "

    ' ForeignKeyChildProperty variables
    Protected _FKT_CaseDocumentServices As cCaseDocumentServices = Nothing
    ' ForeignKeyChildProperty variables
    Protected _FKT_CaseEmailDocuments As cCaseEmailDocuments = Nothing

    ' ForeignKeyChildProperty
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCaseEmail (Links emails to cases and stores other email related information.) 
    ''' based on values of CaseEmailID 
    ''' </summary>    
    <ForeignKeyTable("tblCaseDocumentService", "CaseEmailID", "tblCaseEmail", "CaseEmailID", CascadeSave:=True)>
    <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblCaseEmail (Links emails to cases and stores other email related information.) based on values of CaseEmailID ")>
    Public Overridable ReadOnly Property CaseDocumentServices() As cCaseDocumentServices
        Get
            ' The collection is created and cached on the first read. Later reads return the same
            ' instance until a CaseEmailID change or Dispose clears the field.
            If _FKT_CaseDocumentServices Is Nothing Then
                ' The constructor receives _GlobalClass, not GlobalClass. A row built with the
                ' shared global therefore hands Nothing to the child collection.
                _FKT_CaseDocumentServices = New cCaseDocumentServices(Me._DB_, _GlobalClass)
                ' A row whose ID is 0 or negative gets an empty collection without any query. That
                ' empty collection is still linked to this parent below.
                If Me.ID > 0 Then
                    ' Only the child class's table and column names are concatenated into the
                    ' text; the key goes in through the @CaseEmailID parameter. For CaseEmailID
                    ' 42, the query returns the child rows whose CaseEmailID is 42. WITH (NOLOCK)
                    ' is a SQL Server hint that reads without shared locks, so rows from
                    ' uncommitted transactions can appear.
                    Dim SQL As String = 
                        "SELECT " & _FKT_CaseDocumentServices.GetCSVListofDBFields & 
                        " FROM " & _FKT_CaseDocumentServices.GetTableName & " WITH (NOLOCK) " & 
                        "WHERE CaseEmailID = @CaseEmailID"
                    Dim cmd As DbCommand = Me._DB.GetCommand(SQL)
                    cmd.Parameters.Add(Me._DB.Param("@CaseEmailID", Me.CaseEmailID))
                    Try
                        _FKT_CaseDocumentServices.Load(cmd)
                    Catch
                        ' If Load throws, the partly filled collection is discarded and the
                        ' exception is rethrown. The next read then runs the query again instead
                        ' of returning a partial list.
                        _FKT_CaseDocumentServices = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or fails.
                        cmd.Dispose()
                    End Try
                End If
                _FKT_CaseDocumentServices.ParentItem = Me
                ' DirectCast throws InvalidCastException unless this instance is a cCaseEmail or
                ' derives from it.
                _FKT_CaseDocumentServices.ParentCaseEmail = DirectCast(Me, cCaseEmail)
                ' InitChildClass runs only after both parent links are set, and it runs for loaded
                ' and empty collections alike.
                InitChildClass(_FKT_CaseDocumentServices)
            End If
            Return _FKT_CaseDocumentServices
        End Get
    End Property

    ' ForeignKeyChildProperty
    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCaseEmail (Links emails to cases and stores other email related information.) 
    ''' based on values of CaseEmailID 
    ''' </summary>    
    <ForeignKeyTable("tblCaseEmailDocument", "CaseEmailID", "tblCaseEmail", "CaseEmailID", CascadeSave:=True)>
    <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblCaseEmail (Links emails to cases and stores other email related information.) based on values of CaseEmailID ")>
    Public Overridable ReadOnly Property CaseEmailDocuments() As cCaseEmailDocuments
        Get
            ' This is the same lazy load as CaseDocumentServices, but against
            ' tblCaseEmailDocument. The query runs once per instance, is skipped while ID is not
            ' positive, and is dropped on error so the next read retries it.
            If _FKT_CaseEmailDocuments Is Nothing Then
                _FKT_CaseEmailDocuments = New cCaseEmailDocuments(Me._DB_, _GlobalClass)
                If Me.ID > 0 Then
                    Dim SQL As String = 
                        "SELECT " & _FKT_CaseEmailDocuments.GetCSVListofDBFields & 
                        " FROM " & _FKT_CaseEmailDocuments.GetTableName & " WITH (NOLOCK) " & 
                        "WHERE CaseEmailID = @CaseEmailID"
                    Dim cmd As DbCommand = Me._DB.GetCommand(SQL)
                    ' In this class, Me.ID and Me.CaseEmailID read the same field, so the guard
                    ' above and this parameter use one key.
                    cmd.Parameters.Add(Me._DB.Param("@CaseEmailID", Me.CaseEmailID))
                    Try
                        _FKT_CaseEmailDocuments.Load(cmd)
                    Catch
                        _FKT_CaseEmailDocuments = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_CaseEmailDocuments.ParentItem = Me
                _FKT_CaseEmailDocuments.ParentCaseEmail = DirectCast(Me, cCaseEmail)
                ' Both child collections go through InitChildClass with this row as parent, so
                ' both are set up the same way.
                InitChildClass(_FKT_CaseEmailDocuments)
            End If
            Return _FKT_CaseEmailDocuments
        End Get
    End Property


#End Region

#Region "Disposable"

    ''' <summary>
    ''' Cleans up all memory or pointers associated with this class
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base dispose runs first. The child collections and the global pointer are then only
        ' released as references; Dispose is not called on them here.
        MyBase.Dispose(disposing)
        _FKT_CaseDocumentServices = Nothing
        _FKT_CaseEmailDocuments = Nothing
        ' After this, GlobalClass falls back to GlobalsShared, and a later child read would build
        ' its collection with Nothing as the global.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
