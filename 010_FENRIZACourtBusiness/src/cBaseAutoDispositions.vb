Imports FENRIZA.SharedRemoting.Attributes

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.ExtensionMethods
Imports FENRIZA.Court.Business.ExtensionMethods
Imports System.ComponentModel

#Region " Collection Class "
'********************************************************************************
' Collection for table tblAutoDisposition
' 
' Auto-Disposition values to be used when auto-disposing a case.
'
' NOTE: Do NOT change this class!  This is a generated class.  Any changes will get overwritten when the class is regenerated.
' Instead, to change this collection class, modify cAutoDispositions which is designed to contain any changes to this class
'
'********************************************************************************
<FENRIZATableInfo("tblAutoDisposition", _
 "Auto-Disposition values to be used when auto-disposing a case.", _
 FENRIZATableInfo.eClassType.Table, _
 FENRIZATableInfo.eCollectionOrItem.Collection, _
 ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoDisposition", CollectionClassName:="cAutoDispositions", _
 HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Serializable(), _
 Description("Collection of cAutoDisposition objects for tblAutoDisposition Table - Auto-Disposition values to be used when auto-disposing a case.")> _
Public MustInherit Class cBaseAutoDispositions
   Inherits FENRIZABaseClassCollection(Of cAutoDisposition)

#Region " Collection Class Support "
   ' ************************************************
   '	Constructor for this class
   ' ************************************************
   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB)
      ' A pGlobal that is the shared instance is not stored, so _GlobalClass stays Nothing and
      ' GlobalClass falls back to GlobalsShared. Either way the caller gets the same object.
      If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then
         _GlobalClass = pGlobal
      End If
      ' _DB_ is replaced only for a database other than the shared one. With Nothing or the
      ' shared database, the base class keeps whatever MyBase.New set up.
      If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
      ' Init runs last, after the global and database fields are assigned, so anything it reads
      ' sees the values passed in.
      Init()
   End Sub
   Public Sub New()
      MyBase.New()
      Init()
   End Sub
#End Region

#Region " Properties "
   Protected _GlobalClass As cGlobal = Nothing
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         ' This never returns Nothing while GlobalsShared is set. An unset or cleared
         ' _GlobalClass falls back to the shared global.
         Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
      End Get
   End Property

#Region " Optional Parents "
   ''' <summary>
   ''' The parent links are never loaded from the database here. They stay Nothing until a caller
   ''' assigns them through ParentCaseType or ParentCourtType.
   ''' </summary>
   Protected _FKP_CaseType As cCaseType = Nothing
   Protected _FKP_CourtType As cCourtType = Nothing
#End Region

#End Region

#Region " methods "
#Region " Index Based LoadBy's "
   ''' <summary>
   ''' Load a collection based on the IX_tblAutoDisposition_CaseTypeID index on the CaseTypeID column</summary>
   ''' <remarks>This is a NON-UNIQUE Index </remarks>
   <IndexInfoItem("IX_tblAutoDisposition_CaseTypeID", "", False, False, False, "tblAutoDisposition", "CaseTypeID")> _
   <Description("Load a collection based on the IX_tblAutoDisposition_CaseTypeID index on the CaseTypeID column")> _
   <Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByCaseTypeID(ByVal pCaseTypeID As Int32) As Integer
      ' Only the field list and table name are concatenated into the text. The key value always
      ' goes through a parameter. WITH (NOLOCK) reads without shared locks, so rows from
      ' uncommitted transactions can be returned.
      Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & _
         " WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"
      Dim dbCmd As Common.DbCommand = Me._DB.GetCommand(sSQL)
      dbCmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
      ' The count Load reports is passed back unchanged.
      Dim iRet As Integer = Load(dbCmd)
      dbCmd.Dispose()
      Return iRet
   End Function
   ''' <summary>
   ''' Load a collection based on the IX_tblAutoDisposition_CourtTypeID index on the CourtTypeID column</summary>
   ''' <remarks>This is a NON-UNIQUE Index </remarks>
   <IndexInfoItem("IX_tblAutoDisposition_CourtTypeID", "", False, False, False, "tblAutoDisposition", "CourtTypeID")> _
   <Description("Load a collection based on the IX_tblAutoDisposition_CourtTypeID index on the CourtTypeID column")> _
   <Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Int32) As Integer
      ' Same pattern as LoadByCaseTypeID. The index is non-unique, so many rows may load for
      ' one court type.
      Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & _
         " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
      Dim dbCmd As Common.DbCommand = Me._DB.GetCommand(sSQL)
      dbCmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
      Dim iRet As Integer = Load(dbCmd)
      dbCmd.Dispose()
      Return iRet
   End Function
   ''' <summary>
   ''' Load a collection based on the PK_tblAutoDisposition index on the AutoDispositionID column (PRIMARY KEY)</summary>
   ''' <remarks>This is a IS-PRIMARY-KEY Index </remarks>
   <IndexInfoItem("PK_tblAutoDisposition", "", True, True, True, "tblAutoDisposition", "AutoDispositionID")> _
   <Description("Load a collection based on the PK_tblAutoDisposition index on the AutoDispositionID column (PRIMARY KEY)")> _
   <Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByAutoDispositionID(ByVal pAutoDispositionID As Int32) As Integer
      ' The primary key allows at most one row here. A missing ID loads nothing.
      Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & _
         " WITH (NOLOCK) WHERE AutoDispositionID = @AutoDispositionID"
      Dim dbCmd As Common.DbCommand = Me._DB.GetCommand(sSQL)
      dbCmd.Parameters.Add(_DB.Param("@AutoDispositionID", pAutoDispositionID))
      Dim iRet As Integer = Load(dbCmd)
      dbCmd.Dispose()
      Return iRet
   End Function
#End Region

#Region " Index Based GetBy's "
   ''' <summary>
   ''' Get an object in this collection based on the IX_tblAutoDisposition_CaseTypeID index on the CaseTypeID column</summary>
   ''' <returns>Returns cAutoDisposition on Success, Will be NULL on fail to find, throws exception on fail</returns>
   ''' <remarks>NON UNIQUE GET!!  Possibly be the first of more than one item...there may be others!</remarks>
   <Description("Get an object in this collection based on the IX_tblAutoDisposition_CaseTypeID index on the CaseTypeID column")> _
   <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseTypeID(ByVal pCaseTypeID As Int32) As cAutoDisposition
      ' This searches only items already in the collection and never queries the database. It
      ' returns the first match in collection order, or Nothing when the collection is empty or
      ' nothing matches. Other items with the same CaseTypeID are ignored.
      Return (From oLoadedObject As cAutoDisposition In Me _
              Where oLoadedObject.CaseTypeID = pCaseTypeID).FirstOrDefault
   End Function
   ''' <summary>
   ''' Get an object in this collection based on the IX_tblAutoDisposition_CourtTypeID index on the CourtTypeID column</summary>
   ''' <returns>Returns cAutoDisposition on Success, Will be NULL on fail to find, throws exception on fail</returns>
   ''' <remarks>NON UNIQUE GET!!  Possibly be the first of more than one item...there may be others!</remarks>
   <Description("Get an object in this collection based on the IX_tblAutoDisposition_CourtTypeID index on the CourtTypeID column")> _
   <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Int32) As cAutoDisposition
      ' Same rules as GetByCaseTypeID. Only the first loaded item with this CourtTypeID is
      ' returned.
      Return (From oLoadedObject As cAutoDisposition In Me _
              Where oLoadedObject.CourtTypeID = pCourtTypeID).FirstOrDefault
   End Function
   ''' <summary>
   ''' Get an object in this collection based on the PK_tblAutoDisposition index on the AutoDispositionID column (PRIMARY KEY)</summary>
   ''' <returns>Returns cAutoDisposition on Success, Will be NULL on fail to find, throws exception on fail</returns>
   ''' <remarks>Unique GET!!  There can only be one</remarks>
   <Description("Get an object in this collection based on the PK_tblAutoDisposition index on the AutoDispositionID column (PRIMARY KEY)")> _
   <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByAutoDispositionID(ByVal pAutoDispositionID As Int32) As cAutoDisposition
      ' The first loaded match is returned, or Nothing. If the collection was loaded more than
      ' once with the same ID, duplicates are possible, and only the first is seen.
      Return (From oLoadedObject As cAutoDisposition In Me _
              Where oLoadedObject.AutoDispositionID = pAutoDispositionID).FirstOrDefault
   End Function
#End Region

#Region " Optional Parent Component Class Get's "
   ''' <summary>
   ''' Returns a Single cCaseType Item from tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
   <ForeignKeyTable("tblAutoDisposition", "CaseTypeID", "tblAutoDisposition", "CaseTypeID", ParentLink:=True, CascadeSave:=True)> _
   <Browsable(False), ListBindable(False), Bindable(False)> _
   <Description("Returns a Single cCaseType Item from tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent")> _
Public Overridable Property ParentCaseType() As cCaseType
      Get
         Return _FKP_CaseType
      End Get
      Set(ByVal value As cCaseType)
         _FKP_CaseType = value
      End Set
   End Property
   ''' <summary>
   ''' Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
   <ForeignKeyTable("tblAutoDisposition", "CourtTypeID", "tblAutoDisposition", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> _
   <Browsable(False), ListBindable(False), Bindable(False)> _
   <Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent")> _
Public Overridable Property ParentCourtType() As cCourtType
      Get
         Return _FKP_CourtType
      End Get
      Set(ByVal value As cCourtType)
         _FKP_CourtType = value
      End Set
   End Property
#End Region

   ''' <summary>
   ''' The base dispose runs first, then the references are dropped so the parents and global can
   ''' be collected. After disposal GlobalClass returns GlobalsShared and both parent properties
   ''' return Nothing.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      _FKP_CaseType = Nothing
      _FKP_CourtType = Nothing
      _GlobalClass = Nothing
   End Sub
#End Region

End Class
#End Region
