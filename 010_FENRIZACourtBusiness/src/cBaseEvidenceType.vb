Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo


'''<summary>
'''Collection of cEvidenceType objects for tblEvidenceType Table - Contains information regarding evidence types.
'''</summary>
<Serializable(), _
FENRIZATableInfo("tblEvidenceType", "Contains information regarding evidence types.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cEvidenceType", CollectionClassName:="cEvidenceTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cEvidenceType objects for tblEvidenceType Table - Contains information regarding evidence types.")>  _
Public MustInherit Class cBaseEvidenceTypes
  Inherits FENRIZABaseClassCollection(Of cEvidenceType)

#Region " Class Level Variables "

  ''' <summary>
  ''' Stays Nothing when the constructor gets no globals or gets the shared ones. GlobalClass then
  ''' reads CourtDataLayer.GlobalsShared instead.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region " PreDefined Code For All Collections (private void Init(), Constructor(s), EndEdit() ) "

  ''' <summary>
  ''' The fallback is read on every call rather than cached. An instance without its own globals
  ''' always sees what CourtDataLayer.GlobalsShared holds at that moment, including after Dispose
  ''' clears the field.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a globals object other than the shared one is kept. Passing Nothing or the shared
    ' instance leaves the fallback in force.
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' _DB_ is replaced only for a database other than the shared one. MyBase.New has already
    ' received pDB either way.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs last so it sees the fields set above.
    Init()
  End Sub

  ''' <summary>
  ''' Leaves _GlobalClass unset, so GlobalClass returns the shared globals.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

#End Region

#Region " Collection LoadBy and GetItemBy Methods "

  ''' <summary>
  ''' Load a collection based on the PK_tblEvidenceType index on the EvidenceTypeID column (PRIMARY KEY)
  ''' </summary>
  ''' <returns>Number of records loaded into the collection.</returns> 
  ''' <remarks>Note: this method does NOT automatically change the IsNew value on this object.</remarks>
<IndexInfoItem("PK_tblEvidenceType", "", True, True, True, "tblEvidenceType", "EvidenceTypeID"), _
 Description("Load a collection based on the PK_tblEvidenceType index on the EvidenceTypeID column (PRIMARY KEY)"), _
 Category("IndexBasedLoadBy")>  _
Public Overridable Function LoadByEvidenceTypeID(ByVal pEvidenceTypeID As Integer) As Integer

    ' Column list and table name come from the class metadata, and only the key travels as a
    ' parameter. NOLOCK lets the read return rows from uncommitted transactions without waiting
    ' on writers' locks.
    Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE EvidenceTypeID = @EvidenceTypeID"
    Dim lCMD As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
    lCMD.Parameters.Add(_DB.Param("@EvidenceTypeID", pEvidenceTypeID))
    ' Load returns the number of rows loaded, zero when no row has this key.
    Dim lReturnValue As Integer = Load(lCMD)
    lCMD.Dispose()
    Return lReturnValue
  End Function

  ''' <summary>
  ''' Load a collection based on the IX_tblEvidenceType_Code index on the Code column
  ''' </summary>
  ''' <returns>Number of records loaded into the collection.</returns> 
  ''' <remarks>Note: this method does NOT automatically change the IsNew value on this object.</remarks>
<IndexInfoItem("IX_tblEvidenceType_Code", "", False, False, False, "tblEvidenceType", "Code"), _
 Description("Load a collection based on the IX_tblEvidenceType_Code index on the Code column"), _
 Category("IndexBasedLoadBy")>  _
Public Overridable Function LoadByCode(ByVal pCode As String) As Integer

    ' The count can exceed one unless the database keeps Code unique, since this is not the
    ' primary key.
    Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE Code = @Code"
    Dim lCMD As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
    lCMD.Parameters.Add(_DB.Param("@Code", pCode))
    Dim lReturnValue As Integer = Load(lCMD)
    lCMD.Dispose()
    Return lReturnValue
  End Function

  ''' <summary>
  ''' Load a collection based on the IX_tblEvidenceType_Description index on the Description column
  ''' </summary>
  ''' <returns>Number of records loaded into the collection.</returns> 
  ''' <remarks>Note: this method does NOT automatically change the IsNew value on this object.</remarks>
<IndexInfoItem("IX_tblEvidenceType_Description", "", False, False, False, "tblEvidenceType", "Description"), _
 Description("Load a collection based on the IX_tblEvidenceType_Description index on the Description column"), _
 Category("IndexBasedLoadBy")>  _
Public Overridable Function LoadByDescription(ByVal pDescription As String) As Integer

    ' As with LoadByCode, several rows may share a Description and all of them load.
    Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE Description = @Description"
    Dim lCMD As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
    lCMD.Parameters.Add(_DB.Param("@Description", pDescription))
    Dim lReturnValue As Integer = Load(lCMD)
    lCMD.Dispose()
    Return lReturnValue
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblEvidenceType index on the EvidenceTypeID column (PRIMARY KEY)
  ''' </summary>
  ''' <returns>Object of requested type, Nothing if not found. Note: if this object is found within the recycle bin, it will be removed from the recycle bin.</returns> 
<Description("Get an object in this collection based on the PK_tblEvidenceType index on the EvidenceTypeID column (PRIMARY KEY)"), _
 Category("IndexBasedGetBy")>  _
 Public Overridable Function GetByEvidenceTypeID(ByVal pEvidenceTypeID As Integer) As cEvidenceType

    ' Searches only items already in this collection and issues no query. Load the collection
    ' first or the result is Nothing.
    Return GetItemByFieldValue("EvidenceTypeID", pEvidenceTypeID)

  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblEvidenceType_Code index on the Code column
  ''' </summary>
  ''' <returns>Object of requested type, Nothing if not found. Note: if this object is found within the recycle bin, it will be removed from the recycle bin.</returns> 
<Description("Get an object in this collection based on the IX_tblEvidenceType_Code index on the Code column"), _
 Category("IndexBasedGetBy")>  _
 Public Overridable Function GetByCode(ByVal pCode As String) As cEvidenceType

    ' In-memory lookup only, as with GetByEvidenceTypeID.
    Return GetItemByFieldValue("Code", pCode)

  End Function

  ''' <summary>
  ''' Get an object in this collection based on the IX_tblEvidenceType_Description index on the Description column
  ''' </summary>
  ''' <returns>Object of requested type, Nothing if not found. Note: if this object is found within the recycle bin, it will be removed from the recycle bin.</returns> 
<Description("Get an object in this collection based on the IX_tblEvidenceType_Description index on the Description column"), _
 Category("IndexBasedGetBy")>  _
 Public Overridable Function GetByDescription(ByVal pDescription As String) As cEvidenceType

    ' In-memory lookup only, as with GetByEvidenceTypeID.
    Return GetItemByFieldValue("Description", pDescription)

  End Function

#End Region

#Region " cBaseEvidenceTypes Clean Up Code "

  ''' <summary>
  ''' Base disposal runs first, then the globals reference is dropped. After that GlobalClass
  ''' returns the shared globals.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#End Region

End Class

'''<summary>
'''Contains information regarding evidence types. - Individual Row Class for the tblEvidenceType Table
'''</summary>
<Serializable(), _
FENRIZATableInfo("tblEvidenceType", "Contains information regarding evidence types.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cEvidenceType", CollectionClassName:="cEvidenceTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Description("Contains information regarding evidence types. - Individual Row Class for the tblEvidenceType Table"), _
Category("Foreign Parents")>  _
Public MustInherit Class cBaseEvidenceType
  Inherits FENRIZABaseClassItem

#Region " Class Level Variables "

  ''' <summary>
  ''' Same rule as the collection: Nothing means GlobalClass reads CourtDataLayer.GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Protected _EvidenceTypeID As Integer = 0
  Protected _Code As String = String.Empty
  Protected _Description As String = String.Empty
  Protected _BioHazard As Boolean = False
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' Nothing for a Date is Date.MinValue, not a null. An unset CreateDate or ModifyDate compares
  ''' equal to Date.MinValue.
  ''' </summary>
  Protected _CreateDate As Date = Nothing
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Nothing

#End Region

#Region " Public Events "

  '''<summary>
  '''Event fired when the value in the "EvidenceTypeID" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""EvidenceTypeID"" property changes."), Category("Field Change Events")> _
  Public Event EvidenceTypeIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Code" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""Code"" property changes."), Category("Field Change Events")> _
  Public Event CodeChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "Description" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""Description"" property changes."), Category("Field Change Events")> _
  Public Event DescriptionChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "BioHazard" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""BioHazard"" property changes."), Category("Field Change Events")> _
  Public Event BioHazardChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "CreateByUserID" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "CreateDate" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "ModifyByUserID" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler
  '''<summary>
  '''Event fired when the value in the "ModifyDate" property changes.
  '''</summary>
  <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler

#End Region

#Region " PreDefined Code For All Objects (private void Init(), Constructor(s), EndEdit() ) "

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
     If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    Init()
  End Sub

  Public Sub New()
    Init()
  End Sub

  Public Overrides Sub Init()
    MyBase.Init()
    ' Set after MyBase.Init so the base call cannot overwrite it.
    _HasChildTable = False
  End Sub

#End Region

#Region " Parent Collection Property "

  ''' <summary>
  ''' Parent Type Collection, if Available
  ''' </summary>
  ''' <value>cEvidenceTypes</value>
  ''' <returns>cEvidenceTypes</returns>
  ''' <remarks>NOTE: This property will return nothing if this object was not loaded into an collection of this type!</remarks>
<Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
Public Overridable Overloads ReadOnly Property ParentEvidenceTypes() As cEvidenceTypes
    Get
    ' Nothing when this item was not loaded into a cEvidenceTypes collection.
    Return Me.ParentCollection
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Writes the backing field directly. Setting ID records no ValueChanged and raises no
  ''' EvidenceTypeIDChanged, unlike the EvidenceTypeID setter.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _EvidenceTypeID
    End Get
    Set(ByVal Value As Integer)
      _EvidenceTypeID = Value
    End Set
  End Property

#Region " Public Properties for Columns "

  '''<summary>
  '''Primary key for tblEvidenceType
  '''</summary>
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblEvidenceType", MaxLength:=4, _
    DefaultValue:="", NativeType:="int", _
   OBTS:=False, ColumnName:="EvidenceTypeID"), _
Description("Primary key for tblEvidenceType"), _
Category("Database Fields")> _
Public Overridable Property EvidenceTypeID() As Integer
    Get
      Return _EvidenceTypeID
    End Get
    Set(Value As Integer)
    ' Assigning the current value is a no-op, with nothing recorded and no event.
    If Not _EvidenceTypeID = Value Then
      ' Called before the assignment so the old value is still in the field.
      ValueChanged("EvidenceTypeID", _EvidenceTypeID, Value)
      _EvidenceTypeID = Value
      ' ValueChanged above runs even when _bSuppressDirty is True. Only the event is skipped.
      If _bSuppressDirty = False Then RaiseEvent EvidenceTypeIDChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

  '''<summary>
  '''Code
  '''</summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code", MaxLength:=50, _
    DefaultValue:="", NativeType:="varchar", _
   OBTS:=False, ColumnName:="Code"), _
Description("Code"), _
Category("Database Fields")> _
Public Overridable Property Code() As String
    Get
      Return _Code
    End Get
    Set(Value As String)
    ' Nothing is treated as an empty string, so assigning Nothing to an empty Code does
    ' nothing. Assigning it to a non-empty Code clears the field.
    If Value Is Nothing Then Value = String.Empty
    If Not _Code = Value Then
      ' The limit is checked before trimming. A 52-character value with two trailing spaces
      ' throws even though only 50 characters would be stored.
      If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      ' ValueChanged receives the untrimmed value while the field keeps the trimmed one.
      ValueChanged("Code", _Code, Value)
      ' Because the stored value is trimmed, assigning "AB " later compares unequal to the
      ' stored "AB". The change and event then repeat.
      _Code = Value.Trim
      If _bSuppressDirty = False Then RaiseEvent CodeChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

  '''<summary>
  '''Description
  '''</summary>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=500, _
    DefaultValue:="", NativeType:="varchar", _
   OBTS:=False, ColumnName:="Description"), _
Description("Description"), _
Category("Database Fields")> _
Public Overridable Property Description() As String
    Get
      Return _Description
    End Get
    Set(Value As String)
    ' Same Nothing handling as Code.
    If Value Is Nothing Then Value = String.Empty
    If Not _Description = Value Then
      ' Checked before trimming, as in Code. 501 characters throw even if trailing spaces would
      ' bring the stored value under 500.
      If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      ValueChanged("Description", _Description, Value)
      ' Stored trimmed, so a value with surrounding spaces never compares equal to what is kept.
      _Description = Value.Trim
      If _bSuppressDirty = False Then RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

  '''<summary>
  '''Flag to indicate if the evidence type presents a bio hazard.
  '''</summary>
<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if the evidence type presents a bio hazard.", MaxLength:=1, _
    DefaultValue:="", NativeType:="bit", _
   OBTS:=False, ColumnName:="BioHazard"), _
Description("Flag to indicate if the evidence type presents a bio hazard."), _
Category("Database Fields")> _
Public Overridable Property BioHazard() As Boolean
    Get
      Return _BioHazard
    End Get
    Set(Value As Boolean)
    If Not _BioHazard = Value Then
      ValueChanged("BioHazard", _BioHazard, Value)
      _BioHazard = Value
      If _bSuppressDirty = False Then RaiseEvent BioHazardChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

  '''<summary>
  '''Party ID that created this record.
  '''</summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, _
    DefaultValue:="((0))", NativeType:="int", _
   OBTS:=False, ColumnName:="CreateByUserID"), _
Description("Party ID that created this record."), _
Category("Database Fields")> _
Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(Value As Integer)
    If Not _CreateByUserID = Value Then
      ValueChanged("CreateByUserID", _CreateByUserID, Value)
      _CreateByUserID = Value
      If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

  '''<summary>
  '''The date/time this record was created.
  '''</summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, _
    DefaultValue:="(getdate())", NativeType:="datetime", _
   OBTS:=False, ColumnName:="CreateDate"), _
Description("The date/time this record was created."), _
Category("Database Fields")> _
Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(Value As Date)
    ' An unset field holds Date.MinValue, so assigning Date.MinValue here is a no-op.
    If Not _CreateDate = Value Then
      ValueChanged("CreateDate", _CreateDate, Value)
      _CreateDate = Value
      If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

  '''<summary>
  '''Party ID that last modified this record.
  '''</summary>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, _
    DefaultValue:="((0))", NativeType:="int", _
   OBTS:=False, ColumnName:="ModifyByUserID"), _
Description("Party ID that last modified this record."), _
Category("Database Fields")> _
Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(Value As Integer)
    If Not _ModifyByUserID = Value Then
      ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
      _ModifyByUserID = Value
      If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

  '''<summary>
  '''The last date/time this record was modified.
  '''</summary>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, _
    DefaultValue:="(getdate())", NativeType:="datetime", _
   OBTS:=False, ColumnName:="ModifyDate"), _
Description("The last date/time this record was modified."), _
Category("Database Fields")> _
Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(Value As Date)
    If Not _ModifyDate = Value Then
      ValueChanged("ModifyDate", _ModifyDate, Value)
      _ModifyDate = Value
      If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
    End If
    End Set
  End Property

#End Region

#Region " cBaseEvidenceType Clean Up Code "

  ''' <summary>
  ''' Base disposal first, then GlobalClass falls back to the shared globals.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#End Region

End Class
