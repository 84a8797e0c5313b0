Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Math
Imports System.Collections.ObjectModel
Imports FENRIZA
Imports FENRIZA.SharedRemoting.Utils
Imports FENRIZA.SharedRemoting
Imports System.Windows.Forms
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Collection of cDocketGroupDocketCode objects for tblDocketGroupDocketCode Table - Stores the docket codes that are in a particular group.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblDocketGroupDocketCode", "Stores the docket codes that are in a particular group.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketGroupDocketCode", CollectionClassName:="cDocketGroupDocketCodes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cDocketGroupDocketCode objects for tblDocketGroupDocketCode Table - Stores the docket codes that are in a particular group.")> _
Public MustInherit Class cBaseDocketGroupDocketCodes
   Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cDocketGroupDocketCode)

   ''' <summary>
   ''' _GlobalClass stays Nothing unless a global other than GlobalsShared is passed in, and
   ''' GlobalClass then falls back to GlobalsShared.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   Protected _FKP_DocketGroup As cDocketGroup = Nothing

#Region "Base Class Overrides Required"

   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         ' A per-instance global takes priority; otherwise whatever GlobalsShared holds is
         ' returned.
         If _GlobalClass Is Nothing = False Then
            Return _GlobalClass
         End If
         Return GlobalsShared
      End Get
   End Property

#End Region

#Region "Constructors"

   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      If pGlobal Is Nothing = False Then
         ' GlobalsShared itself is not stored, because the getter already falls back to it, so the
         ' result is the same either way.
         If pGlobal Is GlobalsShared = False Then
            _GlobalClass = pGlobal
         End If
      End If
      ' Neither the shared database nor Nothing is kept as a per-instance override, so only a
      ' distinct database object ends up in _DB_.
      If pDB Is DataBaseShared = False AndAlso pDB Is Nothing = False Then
         _DB_ = pDB
      End If
      ' Init runs last so it sees the global and database chosen above.
      Init()
   End Sub

   Public Sub New()
      MyBase.New()
      Init()
   End Sub

#End Region

#Region "collection loading overrides"



   ''' <summary>
   ''' Load a collection based on the PK_tblDocketGroupDocketCode index on the DocketGroupDocketCodeID column (PRIMARY KEY)
   ''' </summary>
   ''' <param name="pDocketGroupDocketCodeID">Value for DocketGroupDocketCodeID</param>
   ''' <returns>Integer Value Indicating success or failure, >=0 = Success, -1 means an invalid number of records returned, -2 means Beginning or End Edit call required</returns>
   ''' <remarks></remarks>
   <IndexInfoItem("PK_tblDocketGroupDocketCode", "", True, True, True, "tblDocketGroupDocketCode", "DocketGroupDocketCodeID"), _
   Description("Load a collection based on the PK_tblDocketGroupDocketCode index on the DocketGroupDocketCodeID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByDocketGroupDocketCodeID(ByVal pDocketGroupDocketCodeID As Int32) As Int32

      ' The column list and table name come from the class. The key value goes in as a parameter
      ' and never into the SQL text. NOLOCK reads without shared locks, so uncommitted rows may
      ' come back.
      Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " + GetTableName + " WITH (NOLOCK) WHERE DocketGroupDocketCodeID = @DocketGroupDocketCodeID"
      Dim lCmd As DbCommand = _DB.GetCommand(lSql)
      lCmd.Parameters.Add(_DB.Param("@DocketGroupDocketCodeID", pDocketGroupDocketCodeID))
      ' The command is disposed only after Load has returned, and its status code is passed back
      ' unchanged.
      LoadByDocketGroupDocketCodeID = Load(lCmd)
      lCmd.Dispose()

   End Function



   ''' <summary>
   ''' Load a collection based on the IX_tblDocketGroupDocketCode_DocketGroupID index on the DocketGroupID column
   ''' </summary>
   ''' <param name="pDocketGroupID">Value for DocketGroupID</param>
   ''' <returns>Integer Value Indicating success or failure, >=0 = Success, -1 means an invalid number of records returned, -2 means Beginning or End Edit call required</returns>
   ''' <remarks></remarks>
   <IndexInfoItem("IX_tblDocketGroupDocketCode_DocketGroupID", "", False, False, False, "tblDocketGroupDocketCode", "DocketGroupID"), _
   Description("Load a collection based on the IX_tblDocketGroupDocketCode_DocketGroupID index on the DocketGroupID column"), Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByDocketGroupID(ByVal pDocketGroupID As Int32) As Int32

      ' DocketGroupID is not unique in this table, so this can load several rows for one group.
      Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " + GetTableName + " WITH (NOLOCK) WHERE DocketGroupID = @DocketGroupID"
      Dim lCmd As DbCommand = _DB.GetCommand(lSql)
      lCmd.Parameters.Add(_DB.Param("@DocketGroupID", pDocketGroupID))
      LoadByDocketGroupID = Load(lCmd)
      lCmd.Dispose()

   End Function

   ''' <summary>
   ''' Load a collection based on the IX_tblDocketGroupDocketCode_DocketGroupID_Sequence index on the DocketGroupID,Sequence columns
   ''' </summary>
   ''' <param name="pDocketGroupID">Value for DocketGroupID</param>
   ''' <param name="pSequence">Value for Sequence</param>
   ''' <returns>Integer Value Indicating success or failure, >=0 = Success, -1 means an invalid number of records returned, -2 means Beginning or End Edit call required</returns>
   ''' <remarks></remarks>
   <IndexInfoItem("IX_tblDocketGroupDocketCode_DocketGroupID_Sequence", "", False, False, False, "tblDocketGroupDocketCode", "DocketGroupID,Sequence"), _
   Description("Load a collection based on the IX_tblDocketGroupDocketCode_DocketGroupID_Sequence index on the DocketGroupID,Sequence columns"), Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByDocketGroupIDSequence(ByVal pDocketGroupID As Int32, ByVal pSequence As Int32) As Int32

      ' The DocketGroupID,Sequence index is not marked unique, so two codes sharing a sequence in
      ' one group will both load.
      Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " + GetTableName + " WITH (NOLOCK) WHERE DocketGroupID = @DocketGroupID AND Sequence = @Sequence"
      Dim lCmd As DbCommand = _DB.GetCommand(lSql)
      lCmd.Parameters.Add(_DB.Param("@DocketGroupID", pDocketGroupID))
      lCmd.Parameters.Add(_DB.Param("@Sequence", pSequence))
      LoadByDocketGroupIDSequence = Load(lCmd)
      lCmd.Dispose()

   End Function

   ''' <summary>
   ''' Load a collection based on the IX_tblDocketGroupDocketCode_DocketCodeID index on the DocketCodeID column
   ''' </summary>
   ''' <param name="pDocketCodeID">Value for DocketCodeID</param>
   ''' <returns>Integer Value Indicating success or failure, >=0 = Success, -1 means an invalid number of records returned, -2 means Beginning or End Edit call required</returns>
   ''' <remarks></remarks>
   <IndexInfoItem("IX_tblDocketGroupDocketCode_DocketCodeID", "", False, False, False, "tblDocketGroupDocketCode", "DocketCodeID"), _
   Description("Load a collection based on the IX_tblDocketGroupDocketCode_DocketCodeID index on the DocketCodeID column"), Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByDocketCodeID(ByVal pDocketCodeID As Int32) As Int32

      ' DocketCodeID is not unique in this table, so one docket code may load several rows.
      Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " + GetTableName + " WITH (NOLOCK) WHERE DocketCodeID = @DocketCodeID"
      Dim lCmd As DbCommand = _DB.GetCommand(lSql)
      lCmd.Parameters.Add(_DB.Param("@DocketCodeID", pDocketCodeID))
      LoadByDocketCodeID = Load(lCmd)
      lCmd.Dispose()

   End Function

   ''' <summary>
   ''' Get an object in this collection based on the PK_tblDocketGroupDocketCode index on the DocketGroupDocketCodeID column (PRIMARY KEY)
   ''' </summary>
   ''' <param name="pDocketGroupDocketCodeID">Value for DocketGroupDocketCodeID</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   <Description("Get an object in this collection based on the PK_tblDocketGroupDocketCode index on the DocketGroupDocketCodeID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
   Public Overridable Function GetByDocketGroupDocketCodeID(ByVal pDocketGroupDocketCodeID As Int32) As cDocketGroupDocketCode

      Return CType(GetItemByFieldValue("DocketGroupDocketCodeID", pDocketGroupDocketCodeID), cDocketGroupDocketCode)

   End Function

   ''' <summary>
   ''' Get an object in this collection based on the IX_tblDocketGroupDocketCode_DocketGroupID index on the DocketGroupID column
   ''' </summary>
   ''' <param name="pDocketGroupID">Value for DocketGroupID</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   <Description("Get an object in this collection based on the IX_tblDocketGroupDocketCode_DocketGroupID index on the DocketGroupID column"), Category("IndexBasedGetBy")> _
   Public Overridable Function GetByDocketGroupID(ByVal pDocketGroupID As Int32) As cDocketGroupDocketCode

      ' DocketGroupID is not unique, so several loaded rows may match while only one item is
      ' returned.
      Return CType(GetItemByFieldValue("DocketGroupID", pDocketGroupID), cDocketGroupDocketCode)

   End Function

   ''' <summary>
   ''' Get an object in this collection based on the IX_tblDocketGroupDocketCode_DocketGroupID_Sequence index on the DocketGroupID,Sequence columns
   ''' </summary>
   ''' <param name="pDocketGroupID">Value for DocketGroupID</param>
   ''' <param name="pSequence">Value for Sequence</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   <Description("Get an object in this collection based on the IX_tblDocketGroupDocketCode_DocketGroupID_Sequence index on the DocketGroupID,Sequence columns"), Category("IndexBasedGetBy")> _
   Public Overridable Function GetByDocketGroupIDSequence(ByVal pDocketGroupID As Int32, ByVal pSequence As Int32) As cDocketGroupDocketCode

      ' Small collections are scanned directly, and from 25 items on the field-based lookup is
      ' used. For example, 24 items means up to 24 comparisons in the loop, while 25 items go to
      ' GetItemByFieldsValues.
      If Count() < 25 Then
         For Each lData As cDocketGroupDocketCode In Me
            ' Both fields must match, and the first match in enumeration order is returned.
            If lData.DocketGroupID = pDocketGroupID AndAlso _
               lData.Sequence = pSequence Then
               Return lData
            End If
         Next
      Else
         Return CType(GetItemByFieldsValues(New String() {"DocketGroupID", "Sequence"}, New Object() {pDocketGroupID, pSequence}), cDocketGroupDocketCode)
      End If
      ' Reached only from the scan branch when no item matched.
      Return Nothing

   End Function

   ''' <summary>
   ''' Get an object in this collection based on the IX_tblDocketGroupDocketCode_DocketCodeID index on the DocketCodeID column
   ''' </summary>
   ''' <param name="pDocketCodeID">Value for DocketCodeID</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   <Description("Get an object in this collection based on the IX_tblDocketGroupDocketCode_DocketCodeID index on the DocketCodeID column"), Category("IndexBasedGetBy")> _
   Public Overridable Function GetByDocketCodeID(ByVal pDocketCodeID As Int32) As cDocketGroupDocketCode

      ' DocketCodeID is not unique, so several loaded rows may match while only one item is
      ' returned.
      Return CType(GetItemByFieldValue("DocketCodeID", pDocketCodeID), cDocketGroupDocketCode)

   End Function

#End Region

#Region "collection properties"

   ''' <summary>
   ''' Returns a Single cDocketGroup Item from tblDocketGroup (Stores Groups of docket codes per court type) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Returns a Single cDocketGroup Item from tblDocketGroup (Stores Groups of docket codes per court type) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
  Browsable(False), _
  ForeignKeyTable("tblDocketGroupDocketCode", "DocketGroupID", "tblDocketGroupDocketCode", "DocketGroupID", ParentLink:=True, CascadeSave:=True), _
  Bindable(False), _
  ListBindable(False), _
  Category("ForeignKeyParent")> _
   Public Overridable Property ParentDocketGroup() As cDocketGroup
      Get
         ' Nothing unless the collection was loaded as a child of a docket group or this property
         ' was set.
         Return _FKP_DocketGroup
      End Get
      Set(ByVal Value As cDocketGroup)
         _FKP_DocketGroup = Value
      End Set
   End Property

#End Region

#Region "Dispose"

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' Base disposal runs first. The references are then cleared so a disposed collection no
      ' longer holds the parent group or the global.
      MyBase.Dispose(disposing)
      _FKP_DocketGroup = Nothing
      _GlobalClass = Nothing
   End Sub

#End Region

End Class

''' <summary>
''' Stores the docket codes that are in a particular group. - Individual Row Class for the tblDocketGroupDocketCode Table
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblDocketGroupDocketCode", "Stores the docket codes that are in a particular group.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketGroupDocketCode", CollectionClassName:="cDocketGroupDocketCodes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores the docket codes that are in a particular group. - Individual Row Class for the tblDocketGroupDocketCode Table")> _
Public MustInherit Class cBaseDocketGroupDocketCode
   Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Private Data Elements"

   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' A new row reads 0 for every ID and Date.MinValue for both dates until values are set or
   ''' loaded.
   ''' </summary>
   Protected _DocketGroupDocketCodeID As Int32 = 0
   Protected _DocketGroupID As Int32 = 0
   Protected _DocketCodeID As Int32 = 0
   Protected _Sequence As Int32 = 0
   Protected _CreateByUserID As Int32 = 0
   Protected _CreateDate As DateTime = Date.MinValue
   Protected _ModifyByUserID As Int32 = 0
   Protected _ModifyDate As DateTime = Date.MinValue

#End Region

#Region "Base Class Overrides Required"

   ''' <summary>
   ''' gets the global class set in this (if any), defaults to GlobalsShared if not set
   ''' </summary>
   ''' <value></value>
   ''' <remarks></remarks>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If _GlobalClass Is Nothing = False Then
            Return _GlobalClass
         End If
         Return GlobalsShared
      End Get
   End Property

#End Region

#Region "Constructors"

   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      If pGlobal Is Nothing = False Then
         If pGlobal Is GlobalsShared = False Then
            _GlobalClass = pGlobal
         End If
      End If
      If pDB Is DataBaseShared = False AndAlso pDB Is Nothing = False Then
         _DB_ = pDB
      End If
      Init()
   End Sub

   Public Sub New()
      MyBase.New()
      Init()
   End Sub

#End Region

   Public Overrides Sub Init()
      ' This row type has no child table, which is recorded after the base initialisation has run.
      MyBase.Init()

      _HasChildTable = False

   End Sub

#Region "Properties MUST have these"

   ''' <summary>
   ''' Parent Type Collection, if Available
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Parent Type Collection, if Available"), Browsable(False), Bindable(False), ListBindable(False)> _
   Public Overridable ReadOnly Property ParentDocketGroupDocketCodes() As cDocketGroupDocketCodes
      Get
         ' Returns Nothing when the row has no parent collection. A parent of another collection
         ' type raises an InvalidCastException.
         Return CType(ParentCollection, cDocketGroupDocketCodes)
      End Get
   End Property

   Public Overrides Property ID() As Int32
      Get
         Return _DocketGroupDocketCodeID
      End Get
      Set(ByVal Value As Int32)
         ' ID writes the key field directly, so setting it skips ValueChanged and raises no
         ' DocketGroupDocketCodeIDChanged event, unlike the DocketGroupDocketCodeID property.
         _DocketGroupDocketCodeID = Value
      End Set
   End Property

#End Region

#Region "Field Change Events For Dependent Fields"

   ''' <summary>
   ''' Event fired when the value in the "DocketGroupDocketCodeID" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""DocketGroupDocketCodeID"" property changes."), Category("Field Change Events")> _
   Public Event DocketGroupDocketCodeIDChanged As EventHandler

   ''' <summary>
   ''' Event fired when the value in the "DocketGroupID" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""DocketGroupID"" property changes."), Category("Field Change Events")> _
   Public Event DocketGroupIDChanged As EventHandler

   ''' <summary>
   ''' Event fired when the value in the "DocketCodeID" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""DocketCodeID"" property changes."), Category("Field Change Events")> _
   Public Event DocketCodeIDChanged As EventHandler

   ''' <summary>
   ''' Event fired when the value in the "Sequence" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""Sequence"" property changes."), Category("Field Change Events")> _
   Public Event SequenceChanged As EventHandler

   ''' <summary>
   ''' Event fired when the value in the "CreateByUserID" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler

   ''' <summary>
   ''' Event fired when the value in the "CreateDate" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler

   ''' <summary>
   ''' Event fired when the value in the "ModifyByUserID" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler

   ''' <summary>
   ''' Event fired when the value in the "ModifyDate" property changes.
   ''' </summary>
   ''' <remarks></remarks>
   <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Public Properties"


   ''' <summary>
   ''' Primary key/identity field for tblDocketGroupDocketCode. - (Field AllowNulls: False)
   ''' </summary>
   ''' <value>Int32 Value</value>
   ''' <returns>Int32 Value</returns>
   ''' <remarks></remarks>
   <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblDocketGroupDocketCode.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketGroupDocketCodeID"), _
   Category("Database Fields"), _
   Description("Primary key/identity field for tblDocketGroupDocketCode.")> _
   Public Overridable Property DocketGroupDocketCodeID() As Int32
      Get
         Return _DocketGroupDocketCodeID
      End Get
      Set(ByVal Value As Int32)
         ' Assigning the current value does nothing: no change is recorded and no event fires.
         Dim lValueChanged As Boolean = (_DocketGroupDocketCodeID <> Value)
         If lValueChanged Then
            ' ValueChanged is called before the field is overwritten so it receives both old and
            ' new values. It runs even when dirty tracking is suppressed.
            ValueChanged("DocketGroupDocketCodeID", _DocketGroupDocketCodeID, Value)
            _DocketGroupDocketCodeID = Value
            ' Only the event depends on _bSuppressDirty, and every field setter below follows the
            ' same pattern.
            If _bSuppressDirty = False Then
               RaiseEvent DocketGroupDocketCodeIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' ID from tblDocketGroup to which this record is attached. - (Field AllowNulls: True)
   ''' </summary>
   ''' <value>Int32 Value</value>
   ''' <returns>Int32 Value</returns>
   ''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblDocketGroup to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketGroupID"), _
   Category("Database Fields"), _
   Description("ID from tblDocketGroup to which this record is attached.")> _
   Public Overridable Property DocketGroupID() As Int32
      Get
         Return _DocketGroupID
      End Get
      Set(ByVal Value As Int32)
         Dim lValueChanged As Boolean = (_DocketGroupID <> Value)
         If lValueChanged Then
            ValueChanged("DocketGroupID", _DocketGroupID, Value)
            _DocketGroupID = Value
            If _bSuppressDirty = False Then
               RaiseEvent DocketGroupIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' ID from tblDocketCode to which this record is attached. - (Field AllowNulls: True)
   ''' </summary>
   ''' <value>Int32 Value</value>
   ''' <returns>Int32 Value</returns>
   ''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblDocketCode to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID"), _
   Category("Database Fields"), _
   Description("ID from tblDocketCode to which this record is attached.")> _
   Public Overridable Property DocketCodeID() As Int32
      Get
         Return _DocketCodeID
      End Get
      Set(ByVal Value As Int32)
         Dim lValueChanged As Boolean = (_DocketCodeID <> Value)
         If lValueChanged Then
            ValueChanged("DocketCodeID", _DocketCodeID, Value)
            _DocketCodeID = Value
            If _bSuppressDirty = False Then
               RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' The order in which to add the dockcodes in a docket group. - (Field AllowNulls: True)
   ''' </summary>
   ''' <value>Int32 Value</value>
   ''' <returns>Int32 Value</returns>
   ''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The order in which to add the dockcodes in a docket group.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence"), _
   Category("Database Fields"), _
   Description("The order in which to add the dockcodes in a docket group.")> _
   Public Overridable Property Sequence() As Int32
      Get
         Return _Sequence
      End Get
      Set(ByVal Value As Int32)
         ' No range or uniqueness check is made here, so duplicate, zero or negative sequence
         ' values are accepted.
         Dim lValueChanged As Boolean = (_Sequence <> Value)
         If lValueChanged Then
            ValueChanged("Sequence", _Sequence, Value)
            _Sequence = Value
            If _bSuppressDirty = False Then
               RaiseEvent SequenceChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' Party ID that created this record. - (Field AllowNulls: True)
   ''' </summary>
   ''' <value>Int32 Value</value>
   ''' <returns>Int32 Value</returns>
   ''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
   Category("Database Fields"), _
   Description("Party ID that created this record.")> _
   Public Overridable Property CreateByUserID() As Int32
      Get
         Return _CreateByUserID
      End Get
      Set(ByVal Value As Int32)
         Dim lValueChanged As Boolean = (_CreateByUserID <> Value)
         If lValueChanged Then
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If _bSuppressDirty = False Then
               RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' The date/time this record was created. - (Field AllowNulls: True)
   ''' </summary>
   ''' <value>Date Value</value>
   ''' <returns>Date Value</returns>
   ''' <remarks></remarks>
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
   Category("Database Fields"), _
   Description("The date/time this record was created.")> _
   Public Overridable Property CreateDate() As Date
      Get
         Return _CreateDate
      End Get
      Set(ByVal Value As Date)
         ' Date.Compare looks at ticks only, so values differing just in Kind count as equal. For
         ' example, a local and a UTC value with the same ticks change nothing.
         Dim lValueChanged As Boolean = (Date.Compare(_CreateDate, Value) <> 0)
         If lValueChanged Then
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If _bSuppressDirty = False Then
               RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' Party ID that last modified this record. - (Field AllowNulls: True)
   ''' </summary>
   ''' <value>Int32 Value</value>
   ''' <returns>Int32 Value</returns>
   ''' <remarks></remarks>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
   Category("Database Fields"), _
   Description("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Int32
      Get
         Return _ModifyByUserID
      End Get
      Set(ByVal Value As Int32)
         Dim lValueChanged As Boolean = (_ModifyByUserID <> Value)
         If lValueChanged Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If _bSuppressDirty = False Then
               RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' The last date/time this record was modified. - (Field AllowNulls: True)
   ''' </summary>
   ''' <value>Date Value</value>
   ''' <returns>Date Value</returns>
   ''' <remarks></remarks>
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
   Category("Database Fields"), _
   Description("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As Date
      Get
         Return _ModifyDate
      End Get
      Set(ByVal Value As Date)
         ' Uses the same tick-only comparison as CreateDate.
         Dim lValueChanged As Boolean = (Date.Compare(_ModifyDate, Value) <> 0)
         If lValueChanged Then
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If _bSuppressDirty = False Then
               RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
         End If
      End Set
   End Property

#End Region

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' Only the global reference is cleared here, because the row class holds no parent group
      ' field.
      MyBase.Dispose(disposing)
      _GlobalClass = Nothing
   End Sub

End Class
