' Holds a collection class and a row class for tblDocumentTemplatePromptLink. Each row carries a
' DocumentTemplatePromptID and a DocumentTemplateID. The collection fills itself through
' LoadByDocumentTemplatePromptLinkID and then answers GetByDocumentTemplatePromptLinkID from
' memory, and a row reaches its owning collection through ParentDocumentTemplatePromptLinks. Every
' column setter follows one sequence: it skips equal values, reports the old and new value to
' ValueChanged, stores the value, and then raises its Changed event unless _bSuppressDirty is set.
' Both classes resolve their global context and database the same way, falling back to the
' CourtDataLayer shared instances.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblDocumentTemplatePromptLink", _
"(tblDocumentTemplatePromptLink table has no MS_Description Extended Property)", _
  FENRIZATableInfo.eClassType.Table, _
  FENRIZATableInfo.eCollectionOrItem.CollectionOnly, _
  ExcludeAudit:=False, _
  ExcludeModify:=False, _
  SingleClassName:="cDocumentTemplatePromptLink", _
  CollectionClassName:="cDocumentTemplatePromptLinks", _
  HasGlobalPointer:=True, _
  IsAdminClass:=False, _
  IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cDocumentTemplatePromptLink objects for tblDocumentTemplatePromptLink Table - (tblDocumentTemplatePromptLink table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseDocumentTemplatePromptLinks
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cDocumentTemplatePromptLink)

  ''' <summary>
  ''' Nothing means the shared context; the field is set only when the constructor receives a
  ''' different, non-null context.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Parent objects for the two foreign keys. They are filled only through the Parent properties,
  ''' never looked up, and they are cleared in Dispose.
  ''' </summary>
  Protected _FKP_DocumentTemplatePrompt As cDocumentTemplatePrompt = Nothing
  Protected _FKP_DocumentTemplate As cDocumentTemplate = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
     Get
        If _GlobalClass Is Nothing Then
           Return CourtDataLayer.GlobalsShared
        Else
           Return _GlobalClass
        End If
     End Get
  End Property

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
     MyBase.New(pDB)
     ' Passing Nothing or CourtDataLayer.GlobalsShared leaves the field empty, and both cases
     ' resolve to the shared context.
     If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
     ' The database is kept in _DB_ only when it is non-null and not the shared instance.
     If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        ' Records no context, so GlobalClass returns the shared one.
        Init()
    End Sub

    <IndexInfoItem("PK_tblDocumentTemplatePromptLinkID", "", _
True, True, True, "tblDocumentTemplatePromptLink", "DocumentTemplatePromptLinkID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblDocumentTemplatePromptLinkID index on the DocumentTemplatePromptLinkID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDocumentTemplatePromptLinkID(ByVal pDocumentTemplatePromptLinkID As Int32) As Integer
        ' The table name and the column list come from the base class; the key value is bound as a
        ' parameter rather than written into the SQL text. NOLOCK reads without waiting on locks
        ' and may return uncommitted rows.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DocumentTemplatePromptLinkID = @DocumentTemplatePromptLinkID"

        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@DocumentTemplatePromptLinkID", pDocumentTemplatePromptLinkID))
        ' The command is disposed after Load returns, and Load's result is handed back unchanged.
        Dim i As Integer = Load(cmd)
        cmd.Dispose()
        Return i
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblDocumentTemplatePromptLinkID index on the DocumentTemplatePromptLinkID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDocumentTemplatePromptLinkID(ByVal pDocumentTemplatePromptLinkID As Int32) As cDocumentTemplatePromptLink

        ' Searches only rows already in the collection; no match gives Nothing. On the row class,
        ' DocumentTemplatePromptLinkID reads the same field as ID.
        Return Me.Where(Function(x) x.DocumentTemplatePromptLinkID = pDocumentTemplatePromptLinkID).FirstOrDefault

    End Function

   <System.ComponentModel.Description("Returns a Single cDocumentTemplatePrompt Item from tblDocumentTemplatePrompt ((tblDocumentTemplatePrompt table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
   <ForeignKeyTable("tblDocumentTemplatePromptLink", "DocumentTemplatePromptID", "tblDocumentTemplatePromptLink", "DocumentTemplatePromptID", ParentLink:=True, CascadeSave:=True)> _
   <System.ComponentModel.Bindable(False)> _
   <System.ComponentModel.ListBindable(False)> _
   <System.ComponentModel.Browsable(False)> _
   <System.ComponentModel.Category("ForeignKeyParent")> _
   Public Overridable Property ParentDocumentTemplatePrompt() As cDocumentTemplatePrompt
       Get
           ' Returns whatever a caller last assigned; it does not follow DocumentTemplatePromptID
           ' on the rows.
           Return _FKP_DocumentTemplatePrompt
       End Get
       Set(ByVal value As cDocumentTemplatePrompt)
           _FKP_DocumentTemplatePrompt = value
       End Set
   End Property

   <System.ComponentModel.Description("Returns a Single cDocumentTemplate Item from DocumentTemplate ((DocumentTemplate table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
   <ForeignKeyTable("tblDocumentTemplatePromptLink", "DocumentTemplateID", "tblDocumentTemplatePromptLink", "Id", ParentLink:=True, CascadeSave:=True)> _
   <System.ComponentModel.Bindable(False)> _
   <System.ComponentModel.ListBindable(False)> _
   <System.ComponentModel.Browsable(False)> _
   <System.ComponentModel.Category("ForeignKeyParent")> _
   Public Overridable Property ParentDocumentTemplate() As cDocumentTemplate
       Get
           ' Plain stored reference, Nothing until assigned and reset to Nothing by Dispose.
           Return _FKP_DocumentTemplate
       End Get
       Set(ByVal value As cDocumentTemplate)
           _FKP_DocumentTemplate = value
       End Set
   End Property

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
       MyBase.Dispose(disposing)
       ' The parents and the context are released after the base class disposes, so the collection
       ' no longer holds them.
       _FKP_DocumentTemplatePrompt = Nothing
       _FKP_DocumentTemplate = Nothing
       _GlobalClass = Nothing
   End Sub

End Class

<Serializable()> _
<FENRIZATableInfo("tblDocumentTemplatePromptLink", "(tblDocumentTemplatePromptLink table has no MS_Description Extended Property)", _
  FENRIZATableInfo.eClassType.Table, _
  FENRIZATableInfo.eCollectionOrItem.ItmeOnly, _
  SingleClassName:="cDocumentTemplatePromptLink", _
  CollectionClassName:="cDocumentTemplatePromptLinks", _
  IsAdminClass:=False, _
  HasGlobalPointer:=True, _
  IsSettingsClass:=False, _
  ExcludeModify:=False, _
  ExcludeAudit:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblDocumentTemplatePromptLink table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplatePromptLink Table")> _
Public MustInherit Class cBaseDocumentTemplatePromptLink
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' A new row starts with every id at 0 and both dates at DateTime.MinValue. On a fresh row,
  ''' setting DocumentTemplateID to 0 therefore counts as no change: ValueChanged is not called and
  ''' DocumentTemplateIDChanged is not raised.
  ''' </summary>
  Protected _DocumentTemplatePromptLinkID As Int32 = 0
  Protected _DocumentTemplatePromptID As Int32 = 0
  Protected _DocumentTemplateID As Int32 = 0
  Protected _CreateDate As Date = System.DateTime.MinValue
  Protected _CreateByUserID As Int32 = 0
  Protected _ModifyByUserID As Int32 = 0
  Protected _ModifyDate As Date = System.DateTime.MinValue
  Public ReadOnly Property GlobalClass() As cGlobal
     Get
        If _GlobalClass Is Nothing Then
           Return CourtDataLayer.GlobalsShared
        Else
           Return _GlobalClass
        End If
     End Get
  End Property

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
     ' Same rule as the collection: a null or shared context is not stored, so GlobalClass falls
     ' back to CourtDataLayer.GlobalsShared.
     If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Only a distinct, non-null database replaces _DB_.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub

  Public Sub New()
     ' Without arguments the row uses the shared context and whatever database the base class
     ' provides.
     Init()
  End Sub

  Public Overrides Sub Init()
     MyBase.Init()

     ' Assigned after MyBase.Init, so this value is the one that stays, whatever the base Init
     ' sets.
     _HasChildTable = False

  End Sub

  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentDocumentTemplatePromptLinks() As cDocumentTemplatePromptLinks
      Get
          ' CType gives Nothing when ParentCollection is Nothing. It throws InvalidCastException
          ' if the parent is some other collection type.
          Return CType(ParentCollection, cDocumentTemplatePromptLinks)
      End Get
  End Property

  ''' <summary>
  ''' Reads and writes the primary-key field directly. Setting ID from 3 to 5 stores 5 without
  ''' calling ValueChanged or raising DocumentTemplatePromptLinkIDChanged, while the
  ''' DocumentTemplatePromptLinkID setter would do both.
  ''' </summary>
  Public Overrides Property ID() As Integer
     Get
        Return _DocumentTemplatePromptLinkID
     End Get
     Set(ByVal value As Integer)
        _DocumentTemplatePromptLinkID = value
     End Set
  End Property

   ''' <summary>
   ''' Each Changed event is raised only by its own column setter, after the new value is stored, so
   ''' handlers read the updated property. The ID setter never raises an event.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""DocumentTemplatePromptLinkID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event DocumentTemplatePromptLinkIDChanged As EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""DocumentTemplatePromptID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event DocumentTemplatePromptIDChanged As EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""DocumentTemplateID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event DocumentTemplateIDChanged As EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler

   <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="PrimaryKey", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplatePromptLinkID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("PrimaryKey")> _
   Public Overridable Property DocumentTemplatePromptLinkID() As Int32
      Get
         Return _DocumentTemplatePromptLinkID
      End Get
      Set(ByVal value As Int32)
         ' Assigning the current value does nothing. Going from 3 to 7 calls
         ' ValueChanged("DocumentTemplatePromptLinkID", 3, 7) before the field changes.
         If _DocumentTemplatePromptLinkID <> value Then
            ValueChanged("DocumentTemplatePromptLinkID", _DocumentTemplatePromptLinkID, value)
            _DocumentTemplatePromptLinkID = value
            ' _bSuppressDirty holds back only the event; ValueChanged has already run.
            If Not _bSuppressDirty Then RaiseEvent DocumentTemplatePromptLinkIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblDocumentTemplatePromptID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplatePromptID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Foreign key to tblDocumentTemplatePromptID")> _
   Public Overridable Property DocumentTemplatePromptID() As Int32
      Get
         Return _DocumentTemplatePromptID
      End Get
      Set(ByVal value As Int32)
         ' Changing this id leaves ParentDocumentTemplatePrompt on the collection as it was;
         ' nothing here keeps the two in step.
         If _DocumentTemplatePromptID <> value Then
            ValueChanged("DocumentTemplatePromptID", _DocumentTemplatePromptID, value)
            _DocumentTemplatePromptID = value
            If Not _bSuppressDirty Then RaiseEvent DocumentTemplatePromptIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Foreign Key to DocumentTemplate table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplateID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Foreign Key to DocumentTemplate table")> _
   Public Overridable Property DocumentTemplateID() As Int32
      Get
         Return _DocumentTemplateID
      End Get
      Set(ByVal value As Int32)
         ' The id and the collection's ParentDocumentTemplate are independent; updating one does
         ' not update the other.
         If _DocumentTemplateID <> value Then
            ValueChanged("DocumentTemplateID", _DocumentTemplateID, value)
            _DocumentTemplateID = value
            If Not _bSuppressDirty Then RaiseEvent DocumentTemplateIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
   <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
   Public Overridable Property CreateDate() As DateTime
      Get
         Return _CreateDate
      End Get
      Set(ByVal value As DateTime)
         ' DateTime equality is exact to the tick, so values one tick apart count as a change and
         ' raise CreateDateChanged.
         If _CreateDate <> value Then
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
   <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
   Public Overridable Property CreateByUserID() As Int32
      Get
         Return _CreateByUserID
      End Get
      Set(ByVal value As Int32)
         ' Same sequence as the other setters: equal values are ignored, and the old value goes to
         ' ValueChanged before it is replaced.
         If _CreateByUserID <> value Then
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
   <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
   Public Overridable Property ModifyByUserID() As Int32
      Get
         Return _ModifyByUserID
      End Get
      Set(ByVal value As Int32)
         ' The event fires only when the id really changes and _bSuppressDirty is false.
         If _ModifyByUserID <> value Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            _ModifyByUserID = value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
   <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
   Public Overridable Property ModifyDate() As DateTime
      Get
         Return _ModifyDate
      End Get
      Set(ByVal value As DateTime)
         ' Exact DateTime comparison, so re-assigning an identical date raises no event and makes
         ' no ValueChanged call.
         If _ModifyDate <> value Then
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
         End If
      End Set
   End Property

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' The row holds no parent references of its own, so only the context is released after the
      ' base class disposes.
      MyBase.Dispose(disposing)
      _GlobalClass = Nothing
   End Sub

End Class
