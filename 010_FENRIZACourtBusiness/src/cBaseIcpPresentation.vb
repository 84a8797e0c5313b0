' Holds one tblIcpPresentation row: the court, case and event type IDs the record applies to,
' creator and modifier audit columns, and the email defaults used when the ICP summary is printed,
' plus two lazily loaded child collections of quick-link and sentencing buttons. Every column
' setter does nothing when the value is unchanged; otherwise it passes the old and new value to
' ValueChanged, stores the new value, and raises the matching Changed event unless _bSuppressDirty
' is set. The child collections are built on first read with the database and global object kept
' by the constructor. They are dropped when IcpPresentationID changes or the object is disposed,
' so the next read queries them again.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

<Serializable()> _
<FENRIZATableInfo("tblIcpPresentation", "Stores information about how to display icp", _
              FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Single, _
              ExcludeAudit:=False, ExcludeModify:=False, _
              SingleClassName:="cIcpPresentation", _
              CollectionClassName:="cIcpPresentations", _
              IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores information about how to display icp - Individual Row Class for the tblIcpPresentation Table")> _
Public MustInherit Class cBaseIcpPresentation
  Inherits FENRIZABaseClassItem

#Region " Class Level Variables "
      ''' <summary>
      ''' Stays Nothing when the constructor got Nothing or the shared global, so GlobalClass can
      ''' fall back to GlobalsShared; the child collections are constructed with this raw field, not
      ''' with GlobalClass.
      ''' </summary>
      Protected _GlobalClass As cGlobal = Nothing
      ''' <summary>
      ''' Backs both ID and IcpPresentationID; the child properties only query when this is above
      ''' zero, so the default of 0 yields empty child collections.
      ''' </summary>
      Protected _IcpPresentationID As Integer = 0
      Protected _CourtTypeID As Integer = 0
      Protected _CaseTypeID As Integer = 0
      Protected _EventTypeID As Integer = 0
      Protected _CreateByUserID As Integer = 0
      Protected _CreateDate As Date = Date.MinValue
      Protected _ModifyByUserID As Integer = 0
      Protected _ModifyDate As Date = Date.MinValue
      ''' <summary>
      ''' The three email strings start empty rather than Nothing, and their setters store trimmed
      ''' text.
      ''' </summary>
      Protected _EmailDefaultAdresses As String = String.Empty
      Protected _EmailSubjectDefault As String = String.Empty
      Protected _EMailBodyDefault As String = String.Empty
      Protected _IncludePartyEmails As Boolean = False

#End Region

      ''' <summary>
      ''' Resolves the global lazily on every read, so an instance built without its own global
      ''' always follows whatever GlobalsShared currently holds.
      ''' </summary>
      Public ReadOnly Property GlobalClass() As cGlobal
          Get
              If _GlobalClass IsNot Nothing Then
                  Return _GlobalClass
              Else
                  Return GlobalsShared
              End If
          End Get
      End Property 'GlobalClass

#Region " Constructor "
      ''' <summary>
      ''' Base construction runs first, then the instance keeps its own global and database only
      ''' when they differ from the shared ones, and Init runs last so it sees them.
      ''' </summary>
      Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
          MyBase.New(pDB)
          If Not (pGlobal Is Nothing OrElse pGlobal Is GlobalsShared) Then
              _GlobalClass = pGlobal
          End If
          ' A Nothing or shared database leaves _DB_ as the base constructor set it, so the
          ' instance uses the shared connection.
          If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
              _DB_ = pDB
          End If
          Init()
      End Sub 'New

      ''' <summary>
      ''' No global is stored here, so GlobalClass returns GlobalsShared, and _DB_ is whatever the
      ''' base constructor sets.
      ''' </summary>
      Public Sub New()
          MyBase.New()
          Init()
      End Sub 'New

#End Region

  Public Overrides Sub Init()
    MyBase.Init()
    ' Set after MyBase.Init so the base value is overwritten; it marks that this row owns the two
    ' foreign-key child collections below.
    _HasChildTable = True
  End Sub 'Init

  <Bindable(False)> _
  <ListBindable(False)> _
  <Browsable(False)> _
  <Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentIcpPresentations() As cIcpPresentations
    Get
      ' CType returns Nothing when there is no parent collection and throws InvalidCastException
      ' if the parent is a collection of some other type.
      Return CType(ParentCollection, cIcpPresentations)
    End Get
  End Property 'ParentIcpPresentations

#Region " Non DB Fields "
  ''' <summary>
  ''' Unlike IcpPresentationID, this setter writes the field directly: no ValueChanged call, no
  ''' Changed event, and the cached child collections are not cleared.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _IcpPresentationID
    End Get
    Set(ByVal value As Integer)
      _IcpPresentationID = value
    End Set
  End Property
#End Region

#Region " Events "

  ''' <summary>
  ''' Each Changed event below fires only after the field holds the new value and only while
  ''' _bSuppressDirty is False; ValueChanged is still called when events are suppressed.
  ''' </summary>
  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""IcpPresentationID"" property changes.")> _
  Public Event IcpPresentationIDChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
  Public Event CourtTypeIDChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""CaseTypeID"" property changes.")> _
  Public Event CaseTypeIDChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""EventTypeID"" property changes.")> _
  Public Event EventTypeIDChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""EmailDefaultAdresses"" property changes.")> _
  Public Event EmailDefaultAdressesChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""EmailSubjectDefault"" property changes.")> _
  Public Event EmailSubjectDefaultChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""EMailBodyDefault"" property changes.")> _
  Public Event EMailBodyDefaultChanged As EventHandler


  <Category("Field Change Events")> _
  <Description("Event fired when the value in the ""IncludePartyEmails"" property changes.")> _
  Public Event IncludePartyEmailsChanged As EventHandler


#End Region


#Region " Database Columns "

  <CategoryAttribute("Database Fields")> _
  <Description("Primary key/identity field for tblIcpPresentation")> _
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
      Description:="Primary key/identity field for tblIcpPresentation", _
      MaxLength:=4, DefaultValue:="", NativeType:="int", _
      OBTS:=False, ColumnName:="IcpPresentationID")> _
  Public Overridable Property IcpPresentationID() As Integer
    Get
      Return _IcpPresentationID
    End Get
    Set(ByVal Value As Integer)

      ' Nullable Type Property
      If _IcpPresentationID <> Value Then
        ' Clearing both caches makes the next read of either child property reload by the new key;
        ' for example, changing the key from 5 to 7 and then reading
        ' IcpPresentationQuickLinksButtons queries with 7 instead of returning the rows already
        ' loaded for 5.
        Me._FKT_IcpPresentationQuickLinksButtons = Nothing 'Reset when PK is changed 
        Me._FKT_IcpPresentationSentencingButtons = Nothing
        ' ValueChanged is called before the assignment so it still receives the old value as its
        ' second argument.
        ValueChanged("IcpPresentationID", _IcpPresentationID, Value)
        _IcpPresentationID = Value
        If Not _bSuppressDirty Then

          RaiseEvent IcpPresentationIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("ID from tblCourtType (denotes which courttype should use this record for ICP presentation)")> _
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="ID from tblCourtType (denotes which courttype should use this record for ICP presentation)", _
      MaxLength:=4, DefaultValue:="", NativeType:="int", _
      OBTS:=False, ColumnName:="CourtTypeID")> _
  Public Overridable Property CourtTypeID() As Integer
    Get
      Return _CourtTypeID
    End Get
    Set(ByVal Value As Integer)

      ' Nullable Type Property
      If _CourtTypeID <> Value Then
        ' The type IDs are plain integers with a default of 0, so a row that was never given a
        ' type holds 0 rather than Nothing.
        ValueChanged("CourtTypeID", _CourtTypeID, Value)
        _CourtTypeID = Value
        If Not _bSuppressDirty Then

          RaiseEvent CourtTypeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("ID from tblCaseType (denotes which casetype should use this record for ICP presentation)")> _
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="ID from tblCaseType (denotes which casetype should use this record for ICP presentation)", _
      MaxLength:=4, DefaultValue:="", NativeType:="int", _
      OBTS:=False, ColumnName:="CaseTypeID")> _
  Public Overridable Property CaseTypeID() As Integer
    Get
      Return _CaseTypeID
    End Get
    Set(ByVal Value As Integer)

      ' Nullable Type Property
      If _CaseTypeID <> Value Then
        ValueChanged("CaseTypeID", _CaseTypeID, Value)
        _CaseTypeID = Value
        If Not _bSuppressDirty Then

          RaiseEvent CaseTypeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("ID from tblEventType (denotes which eventtype should use this record for ICP presentation)")> _
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="ID from tblEventType (denotes which eventtype should use this record for ICP presentation)", _
      MaxLength:=4, DefaultValue:="", NativeType:="int", _
      OBTS:=False, ColumnName:="EventTypeID")> _
  Public Overridable Property EventTypeID() As Integer
    Get
      Return _EventTypeID
    End Get
    Set(ByVal Value As Integer)

      ' Nullable Type Property
      If _EventTypeID <> Value Then
        ValueChanged("EventTypeID", _EventTypeID, Value)
        _EventTypeID = Value
        If Not _bSuppressDirty Then

          RaiseEvent EventTypeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("Party ID that created this record.")> _
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="Party ID that created this record.", _
      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", _
      OBTS:=False, ColumnName:="CreateByUserID")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)

      ' Nullable Type Property
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then

          RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("The date/time this record was created.")> _
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
      Description:="The date/time this record was created.", _
      MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", _
      OBTS:=False, ColumnName:="CreateDate")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)

      ' Nullable Type Property
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then

          RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("Party ID that last modified this record.")> _
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
      Description:="Party ID that last modified this record.", _
      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", _
      OBTS:=False, ColumnName:="ModifyByUserID")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)

      ' Nullable Type Property
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then

          RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("The last date/time this record was modified.")> _
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
      Description:="The last date/time this record was modified.", _
      MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", _
      OBTS:=False, ColumnName:="ModifyDate")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)

      ' Nullable Type Property
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then

          RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("Commas separated list of email addresses to automatically populate when printing the summary report.")> _
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="Commas separated list of email addresses to automatically populate when printing the summary report.", _
      MaxLength:=-1, DefaultValue:="", NativeType:="varchar", _
      OBTS:=False, ColumnName:="EmailDefaultAdresses")> _
  Public Overridable Property EmailDefaultAdresses() As String
    Get
      Return _EmailDefaultAdresses
    End Get
    Set(ByVal Value As String)

      ' Standard Property
      If _EmailDefaultAdresses <> Value Then
        ValueChanged("EmailDefaultAdresses", _EmailDefaultAdresses, Value)
        ' The comparison uses the untrimmed value but the trimmed one is stored; with the field
        ' holding "a@x" and Value " a@x ", the values differ, so ValueChanged gets " a@x " and the
        ' event fires although the stored text stays "a@x".
        _EmailDefaultAdresses = Value.Trim
        If Not _bSuppressDirty Then

          RaiseEvent EmailDefaultAdressesChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("When printing the summary in ICP, this is the default subject.  This can set up as a parse using the caseobject.")> _
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="When printing the summary in ICP, this is the default subject.  This can set up as a parse using the caseobject.", _
      MaxLength:=500, DefaultValue:="", NativeType:="varchar", _
      OBTS:=False, ColumnName:="EmailSubjectDefault")> _
  Public Overridable Property EmailSubjectDefault() As String
    Get
      Return _EmailSubjectDefault
    End Get
    Set(ByVal Value As String)

      ' Standard Property
      If _EmailSubjectDefault <> Value Then
        ' The 500-character limit is checked on the untrimmed value, so 498 characters plus three
        ' trailing spaces is rejected even though the trimmed text would fit; the throw happens
        ' before ValueChanged, so nothing is recorded or changed.
        If Value.Length > 500 Then
            Throw New MaxLengthExceededException(Value, 500, GetTableName, _
              System.Reflection.MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("EmailSubjectDefault", _EmailSubjectDefault, Value)
        _EmailSubjectDefault = Value.Trim
        If Not _bSuppressDirty Then

          RaiseEvent EmailSubjectDefaultChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("When printing the summary in ICP, this is the default body.  Keep in mind that using a body default will stop outlook from using your signature.  This can set up as a parse using the caseobject.")> _
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
      Description:="When printing the summary in ICP, this is the default body.  Keep in mind that using a body default will stop outlook from using your signature.  This can set up as a parse using the caseobject.", _
      MaxLength:=-1, DefaultValue:="", NativeType:="varchar", _
      OBTS:=False, ColumnName:="EMailBodyDefault")> _
  Public Overridable Property EMailBodyDefault() As String
    Get
      Return _EMailBodyDefault
    End Get
    Set(ByVal Value As String)

      ' Standard Property
      If _EMailBodyDefault <> Value Then
        ValueChanged("EMailBodyDefault", _EMailBodyDefault, Value)
        ' The column has no length limit (MaxLength -1), which is why, unlike the subject, this
        ' setter has no length check.
        _EMailBodyDefault = Value.Trim
        If Not _bSuppressDirty Then

          RaiseEvent EMailBodyDefaultChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property


  <CategoryAttribute("Database Fields")> _
  <Description("flag to indicate whether or not to show party emails to select for the email.")> _
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
      Description:="flag to indicate whether or not to show party emails to select for the email.", _
      MaxLength:=1, DefaultValue:="", NativeType:="bit", _
      OBTS:=False, ColumnName:="IncludePartyEmails")> _
  Public Overridable Property IncludePartyEmails() As Boolean
    Get
      Return _IncludePartyEmails
    End Get
    Set(ByVal Value As Boolean)

      ' Standard Property
      If _IncludePartyEmails <> Value Then
        ValueChanged("IncludePartyEmails", _IncludePartyEmails, Value)
        ' Booleans are stored as given; no trimming or conversion applies.
        _IncludePartyEmails = Value
        If Not _bSuppressDirty Then

          RaiseEvent IncludePartyEmailsChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

#End Region

#Region " Foreign Key Tables "

  ''' <summary>
  ''' Cached quick-link collection, Nothing until the first read of IcpPresentationQuickLinksButtons
  ''' and reset by the IcpPresentationID setter and by Dispose.
  ''' </summary>
  Protected _FKT_IcpPresentationQuickLinksButtons As cIcpPresentationQuickLinksButtons = Nothing
  ''' <summary>Implements a 1 to M foreign key table with a Key on </summary>
  ''' <remarks>IcpPresentationID ON dbo.tblIcpPresentation</remarks>
  <ForeignKeyTable("tblIcpPresentationQuickLinksButton", "IcpPresentationID" _
      , "tblIcpPresentation", "IcpPresentationID", CascadeSave:=True)> _
  <Description("Returns a Collection of rows from dbo.tblIcpPresentation (Stores information about how to display icp) based on values of IcpPresentationID ")> _
  <Category("ForeignKeyChildProperty")> _
  Public Overridable ReadOnly Property IcpPresentationQuickLinksButtons() As cIcpPresentationQuickLinksButtons
    Get
      ' Builds and loads the collection only once; later reads return the cached instance until
      ' the key changes.
      If Me._FKT_IcpPresentationQuickLinksButtons Is Nothing Then
        Me._FKT_IcpPresentationQuickLinksButtons = New cIcpPresentationQuickLinksButtons(_DB_, _GlobalClass)
        ' An ID of zero or below skips the query, so the caller gets an empty collection that is
        ' still linked to this parent and initialised.
        If Me.ID > 0 Then
          ' The column list and table name come from the child collection itself, and the key is
          ' sent as a parameter rather than concatenated; WITH (NOLOCK) lets the read see
          ' uncommitted rows.
          Dim sSQL As String = "SELECT " & _FKT_IcpPresentationQuickLinksButtons.GetCSVListofDBFields() _
                 & " FROM " & Me._FKT_IcpPresentationQuickLinksButtons.GetTableName() _
                 & " WITH (NOLOCK) WHERE IcpPresentationID = @IcpPresentationID"
          Using cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
            cmd.Parameters.Add(Me._DB.Param("@IcpPresentationID", Me.IcpPresentationID))
            ' If Load throws, the cache is reset to Nothing before rethrowing so a later read
            ' retries the query instead of returning a half-filled collection; the Using block
            ' disposes the command either way.
            Try
              Me._FKT_IcpPresentationQuickLinksButtons.Load(cmd)
            Catch
              Me._FKT_IcpPresentationQuickLinksButtons = Nothing
              Throw
            End Try
          End Using
        End If
        ' Both parent links are set after loading, including when the query was skipped, so every
        ' collection this property returns points back to this row.
        Me._FKT_IcpPresentationQuickLinksButtons.ParentItem = Me
        Me._FKT_IcpPresentationQuickLinksButtons.ParentIcpPresentation = Me

        ' InitChildClass runs last, after the parent links exist.
        Me.InitChildClass(Me._FKT_IcpPresentationQuickLinksButtons)
      End If
      Return Me._FKT_IcpPresentationQuickLinksButtons
    End Get
  End Property    'IcpPresentationQuickLinksButtons
  ''' <summary>
  ''' Cached sentencing buttons, Nothing until first read. Like the quick-link cache, the
  ''' IcpPresentationID setter resets this one.
  ''' </summary>
  Protected _FKT_IcpPresentationSentencingButtons As cIcpPresentationSentencingButtons = Nothing
  ''' <summary>Implements a 1 to M foreign key table with a Key on </summary>
  ''' <remarks>IcpPresentationID ON dbo.tblIcpPresentation</remarks>
  <ForeignKeyTable("tblIcpPresentationSentencingButton", "IcpPresentationID" _
      , "tblIcpPresentation", "IcpPresentationID", CascadeSave:=True)> _
  <Description("Returns a Collection of rows from dbo.tblIcpPresentation (Stores information about how to display icp) based on values of IcpPresentationID ")> _
  <Category("ForeignKeyChildProperty")> _
  Public Overridable ReadOnly Property IcpPresentationSentencingButtons() As cIcpPresentationSentencingButtons
    Get
      ' Same lazy pattern as the quick-link buttons: load once when ID is above zero, drop the
      ' cache and rethrow on failure, then link to this parent and initialise.
      If Me._FKT_IcpPresentationSentencingButtons Is Nothing Then
        Me._FKT_IcpPresentationSentencingButtons = New cIcpPresentationSentencingButtons(_DB_, _GlobalClass)
        If Me.ID > 0 Then
          Dim sSQL As String = "SELECT " & _FKT_IcpPresentationSentencingButtons.GetCSVListofDBFields() _
                 & " FROM " & Me._FKT_IcpPresentationSentencingButtons.GetTableName() _
                 & " WITH (NOLOCK) WHERE IcpPresentationID = @IcpPresentationID"
          Using cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
            cmd.Parameters.Add(Me._DB.Param("@IcpPresentationID", Me.IcpPresentationID))
            Try
              Me._FKT_IcpPresentationSentencingButtons.Load(cmd)
            Catch
              Me._FKT_IcpPresentationSentencingButtons = Nothing
              Throw
            End Try
          End Using
        End If
        Me._FKT_IcpPresentationSentencingButtons.ParentItem = Me
        Me._FKT_IcpPresentationSentencingButtons.ParentIcpPresentation = Me

        Me.InitChildClass(Me._FKT_IcpPresentationSentencingButtons)
      End If
      Return Me._FKT_IcpPresentationSentencingButtons
    End Get
  End Property    'IcpPresentationSentencingButtons
#End Region

  ''' <summary>
  ''' The base disposal runs first; clearing the caches afterwards means a later read of a child
  ''' property builds a new collection, and clearing _GlobalClass makes GlobalClass fall back to
  ''' GlobalsShared.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKT_IcpPresentationQuickLinksButtons = Nothing
    _FKT_IcpPresentationSentencingButtons = Nothing
    _GlobalClass = Nothing

  End Sub

End Class 'cBaseIcpPresentation
