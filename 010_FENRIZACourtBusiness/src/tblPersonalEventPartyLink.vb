Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
'''  (tblPersonalEventPartyLink table has no MS_Description Extended Property) - Collection of cPersonalEventPartyLink objects for tblPersonalEventPartyLink Table 
''' </summary>
''' <remarks>
''' </remarks>
<Serializable()> _
<DescriptionAttribute("Collection of cPersonalEventPartyLink objects for tblPersonalEventPartyLink Table - (tblPersonalEventPartyLink table has no MS_Description Extended Property)")> _
<FENRIZATableInfo("tblPersonalEventPartyLink", "(tblPersonalEventPartyLink table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Mapping, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPersonalEventPartyLink", CollectionClassName:="cPersonalEventPartyLinks", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
Public MustInherit Class cBasePersonalEventPartyLinks
    Inherits FENRIZABaseClassCollection(Of cPersonalEventPartyLink)

    ''' <summary>
    ''' Used to Access the Globals pointer of the Main App
    ''' </summary>
    ''' <value>A valid and set cGlobals object</value>
    ''' <returns>The currently set cGlobal Object</returns>
    ''' <remarks>This will be to the Main Apps Global pointer that has all of the information that is used in the Base Engine</remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The field is left Nothing whenever the shared globals apply, so this fallback
            ' gives every item without its own globals the current shared object.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Creates a new instance of this class of objects
    ''' </summary>
    ''' <param name="pDB">This value cannot be nothing.  This is the current valid database pointer.  Usually the Global_DB is passed.</param>
    ''' <param name="pGlobal">This value may be set to Nothing to use a default cGlobal Object, set this pointer to the application Globals pointer</param>
    ''' <remarks>This object is usually protected as methods that call the New are usually overridden to handle the data being pulled.</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A pGlobal that is the shared object is not stored, and neither is Nothing, so
        ' GlobalClass keeps reading the shared pointer instead of a private copy.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Same rule for the database: _DB_ is only set for a database other than the shared
        ' one, and a Nothing pDB leaves the field untouched.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both pointers are set, so an Init override already sees the caller's
        ' globals and database.
        Init()
    End Sub

    ''' <summary>
    ''' New constructor you must override and use the Global Base Class and Database Pointers.  You Should not be using this if any FK parent loads exist.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' No pointers are set here, so GlobalClass falls back to CourtDataLayer.GlobalsShared.
        Init()
    End Sub

    <IndexInfoItem("PK_tblPersonalEventPartyLink", "", True, True, True, "tblPersonalEventPartyLink", "PersonalEventPartyLinkID")> _
    <Description("Load a collection based on the PK_tblPersonalEventPartyLink index on the PersonalEventPartyLinkID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPersonalEventPartyLinkID(ByVal pPersonalEventPartyLinkID As Int32) As Integer
        ' The key goes in as a parameter, not into the SQL text. NOLOCK lets SQL Server return
        ' rows from uncommitted transactions. The primary key matches at most one row.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PersonalEventPartyLinkID = @PersonalEventPartyLinkID"
        Dim DBCmd As Common.DbCommand = _DB.GetCommand(sSQL)
        DBCmd.Parameters.Add(_DB.Param("@PersonalEventPartyLinkID", pPersonalEventPartyLinkID))
        ' The function returns whatever Load returns for this command.
        LoadByPersonalEventPartyLinkID = Load(DBCmd)
        DBCmd.Dispose()
    End Function

    ''' <summary>
    ''' Returns a Single object from this Collection, based on the PK_tblPersonalEventPartyLink index on the PersonalEventPartyLinkID column (PRIMARY KEY)
    ''' </summary>
    ''' <remarks>If the object does not exist within the collection then you will get back Nothing</remarks>
    <Description("Get an object in this collection based on the PK_tblPersonalEventPartyLink index on the PersonalEventPartyLinkID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPersonalEventPartyLinkID(ByVal pPersonalEventPartyLinkID As Int32) As cPersonalEventPartyLink
        ' This only searches objects already in the collection and never queries the database,
        ' so load the rows first.
        Return GetItemByFieldValue("PersonalEventPartyLinkID", pPersonalEventPartyLinkID)
    End Function


    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>Set a valid pPartyFromEditorPartyID to set a reference to the parent object</value>
    ''' <returns>Returns a member of the cParty Object in this collection from the tblParty table based on the LinkingField EditorPartyID and PointingField PartyID</returns>
    ''' <remarks></remarks>
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblPersonalEventPartyLink", "EditorPartyID", "tblPersonalEventPartyLink", "PartyID", ParentLink:=True, CascadeSave:=True)> _
    <Category("ForeignKeyParent")> _
    <Browsable(False)> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    Public Overridable Property ParentPartyFromEditorPartyID() As cParty
        Get
            ' This class never fills the field; it stays Nothing unless the code loading this
            ' collection as a child sets it.
            Return _FKP_PartyFromEditorPartyID
        End Get
        Set(value As cParty)
            _FKP_PartyFromEditorPartyID = value
        End Set
    End Property
    Protected _FKP_PartyFromEditorPartyID As cParty = Nothing

    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>Set a valid pPartyFromEditingPartyID to set a reference to the parent object</value>
    ''' <returns>Returns a member of the cParty Object in this collection from the tblParty table based on the LinkingField EditingPartyID and PointingField PartyID</returns>
    ''' <remarks></remarks>
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblPersonalEventPartyLink", "EditingPartyID", "tblPersonalEventPartyLink", "PartyID", ParentLink:=True, CascadeSave:=True)> _
    <Category("ForeignKeyParent")> _
    <Browsable(False)> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    Public Overridable Property ParentPartyFromEditingPartyID() As cParty
        Get
            ' Links through EditingPartyID, the party whose events are edited, while
            ' ParentPartyFromEditorPartyID links through the party doing the editing.
            Return _FKP_PartyFromEditingPartyID
        End Get
        Set(value As cParty)
            _FKP_PartyFromEditingPartyID = value
        End Set
    End Property
    Protected _FKP_PartyFromEditingPartyID As cParty = Nothing

    ''' <summary>
    ''' Called when your Collection object is Disposed, Cleaned Up!
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks>End User or Internal code should never call this function</remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base cleanup runs first; then the parent party and globals references are
        ' dropped so this collection no longer holds them.
        MyBase.Dispose(disposing)
        _FKP_PartyFromEditorPartyID = Nothing
        _FKP_PartyFromEditingPartyID = Nothing
        _GlobalClass = Nothing
    End Sub

End Class

''' <summary>
'''  (tblPersonalEventPartyLink table has no MS_Description Extended Property) - Individual Row Class for the tblPersonalEventPartyLink Table
''' </summary>
''' <remarks>
''' </remarks>
<Serializable()> _
<CategoryAttribute("Foreign Parents")> _
<DescriptionAttribute("(tblPersonalEventPartyLink table has no MS_Description Extended Property) - Individual Row Class for the tblPersonalEventPartyLink Table")> _
<FENRIZATableInfo("tblPersonalEventPartyLink", "(tblPersonalEventPartyLink table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Mapping, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPersonalEventPartyLink", CollectionClassName:="cPersonalEventPartyLinks", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBasePersonalEventPartyLink
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Used to Access the Globals pointer of the Main App
    ''' </summary>
    ''' <value>A valid and set cGlobals object</value>
    ''' <returns>The currently set cGlobal Object</returns>
    ''' <remarks>This will be to the Main Apps Global pointer that has all of the information that is used in the Base Engine</remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Same fallback as the collection: a Nothing field means the shared globals are in
            ' use.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Zero and Date.MinValue mark a value that is not yet loaded or set, so a new, unsaved row
    ''' has ID 0.
    ''' </summary>
    Protected _PersonalEventPartyLinkID As Integer = 0
    Protected _EditorPartyID As Integer = 0
    Protected _EditingPartyID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

    ''' <summary>
    ''' Creates a new instance of this class of objects
    ''' </summary>
    ''' <param name="pDB">This value cannot be nothing.  This is the current valid database pointer.  Usually the Global_DB is passed.</param>
    ''' <param name="pGlobal">This value may be set to Nothing to use a default cGlobal Object, set this pointer to the application Globals pointer</param>
    ''' <remarks>This object is usually protected as methods that call the New are usually overridden to handle the data being pulled.</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' pGlobal is stored only when it is a non-shared object; Nothing or the shared
        ' instance leaves GlobalClass on the fallback.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is only set for a database other than the shared one.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs after the pointers are assigned, so the Init override below and its base call
        ' see them.
        Init()
    End Sub

    ''' <summary>
    ''' New constructor you must override and use the Global Base Class and Database Pointers.  You Should not be using this if any FK parent loads exist.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Init()
    End Sub


    Public Overrides Sub Init()
        MyBase.Init()
        ' Marks this row type as having no child table.
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' If NULL, then this object is being loaded or dealt with as a stand alone Item.
    ''' </summary>
    ''' <value>A colleciton of type cPersonalEventPartyLinks usually passed from the collection that loaded this object.</value>
    ''' <returns>Valid cPersonalEventPartyLinks Object if this is part of a collection - Nothing Otherwise</returns>
    ''' <remarks></remarks>
    <Description("Parent Type Collection, if Available")> _
    <Browsable(False)> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    Public Overridable Shadows ReadOnly Property ParentPersonalEventPartyLinks() As cPersonalEventPartyLinks
        Get
            ' Typed view of ParentCollection; Nothing when the item was loaded or built on its
            ' own.
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' ID writes the key field directly, so setting it skips ValueChanged and raises no
    ''' PersonalEventPartyLinkIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PersonalEventPartyLinkID
        End Get
        Set(ByVal value As Integer)
            _PersonalEventPartyLinkID = value
        End Set
    End Property

    ''' <summary>
    ''' MaxLength 4 is the byte size of a SQL int; the datetime columns below use 8.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key that specifies a distinct tblPersonalEventPartyLink entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PersonalEventPartyLinkID")> _
    <CategoryAttribute("Database Fields")> _
    <DescriptionAttribute("The primary key that specifies a distinct tblPersonalEventPartyLink entry.")> _
    Public Overridable Property PersonalEventPartyLinkID() As Integer
        Get
            Return Me._PersonalEventPartyLinkID
        End Get
        Set(ByVal value As Integer)
            ' Setting the same value is a no-op. ValueChanged is called while the field still
            ' holds the old value, and the event is raised only after the assignment, so
            ' handlers read the new value.
            If (Me._PersonalEventPartyLinkID <> value) Then
                ' Assign the field to the value before we call any events on this...
                ValueChanged("PersonalEventPartyLinkID", Me._PersonalEventPartyLinkID, value)
                Me._PersonalEventPartyLinkID = value
                ' When _bSuppressDirty is set, ValueChanged still runs but no change event is
                ' raised.
                If _bSuppressDirty = False Then RaiseEvent PersonalEventPartyLinkIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <Description("Event fired when the value in the ""PersonalEventPartyLinkID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event PersonalEventPartyLinkIDChanged As EventHandler

    ''' <summary>
    ''' EditorPartyID is the party given edit rights; EditingPartyID below is the party whose
    ''' personal events may be edited.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="The primary key of a tblParty entry that will be able to edit another party Personal Event.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EditorPartyID")> _
    <CategoryAttribute("Database Fields")> _
    <DescriptionAttribute("The primary key of a tblParty entry that will be able to edit another party Personal Event.")> _
    Public Overridable Property EditorPartyID() As Integer
        Get
            Return Me._EditorPartyID
        End Get
        Set(ByVal value As Integer)
            If (Me._EditorPartyID <> value) Then
                ' Assign the field to the value before we call any events on this...
                ValueChanged("EditorPartyID", Me._EditorPartyID, value)
                Me._EditorPartyID = value
                If _bSuppressDirty = False Then RaiseEvent EditorPartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <Description("Event fired when the value in the ""EditorPartyID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event EditorPartyIDChanged As EventHandler

    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="The primary key of a tblParty entry that will be able to be edited by another tblParty entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EditingPartyID")> _
    <CategoryAttribute("Database Fields")> _
    <DescriptionAttribute("The primary key of a tblParty entry that will be able to be edited by another tblParty entry.")> _
    Public Overridable Property EditingPartyID() As Integer
        Get
            Return Me._EditingPartyID
        End Get
        Set(ByVal value As Integer)
            If (Me._EditingPartyID <> value) Then
                ' Assign the field to the value before we call any events on this...
                ValueChanged("EditingPartyID", Me._EditingPartyID, value)
                Me._EditingPartyID = value
                If _bSuppressDirty = False Then RaiseEvent EditingPartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <Description("Event fired when the value in the ""EditingPartyID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event EditingPartyIDChanged As EventHandler

    ''' <summary>
    ''' CreateByUserID, CreateDate, ModifyByUserID and ModifyDate are the audit fields, and they
    ''' follow the same change rules as the data fields above.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The primary key of the user in tblParty that created the table entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <CategoryAttribute("Database Fields")> _
    <DescriptionAttribute("The primary key of the user in tblParty that created the table entry.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If (Me._CreateByUserID <> value) Then
                ' Assign the field to the value before we call any events on this...
                ValueChanged("CreateByUserID", Me._CreateByUserID, value)
                Me._CreateByUserID = value
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date and time that the table entry was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <CategoryAttribute("Database Fields")> _
    <DescriptionAttribute("The date and time that the table entry was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal value As Date)
            ' Date comparison is by exact value, so a difference in time of day alone counts
            ' as a change.
            If (Me._CreateDate <> value) Then
                ' Assign the field to the value before we call any events on this...
                ValueChanged("CreateDate", Me._CreateDate, value)
                Me._CreateDate = value
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The primary key of the user from tblParty that modified the table entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <CategoryAttribute("Database Fields")> _
    <DescriptionAttribute("The primary key of the user from tblParty that modified the table entry.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If (Me._ModifyByUserID <> value) Then
                ' Assign the field to the value before we call any events on this...
                ValueChanged("ModifyByUserID", Me._ModifyByUserID, value)
                Me._ModifyByUserID = value
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date and time that the table entry was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <CategoryAttribute("Database Fields")> _
    <DescriptionAttribute("The date and time that the table entry was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal value As Date)
            If (Me._ModifyDate <> value) Then
                ' Assign the field to the value before we call any events on this...
                ValueChanged("ModifyDate", Me._ModifyDate, value)
                Me._ModifyDate = value
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Object Cleanup
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks>End User or Internal code should never call this function</remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the globals reference is cleared; the item holds no parent party references of
        ' its own.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
