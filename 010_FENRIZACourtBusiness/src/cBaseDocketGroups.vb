' Holds the cDocketGroup rows read from tblDocketGroup and gives two ways to reach them: the
' LoadBy functions fill the collection from the database, and the GetBy functions search only the
' items already loaded. Each LoadBy builds a parameterized SELECT from the class's own column list
' and table name, hands the command to the base Load, and returns Load's result. The constructor
' keeps a database or global only when it differs from the shared CourtDataLayer instances, so
' GlobalClass falls back to the shared global otherwise. ParentCourtType links the collection to
' its owning cCourtType, and Dispose clears that link together with the local global.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblDocketGroup", "Stores Groups of docket codes per court type", FENRIZATableInfo.eClassType.Parent, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketGroup", CollectionClassName:="cDocketGroups", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cDocketGroup objects for tblDocketGroup Table - Stores Groups of docket codes per court type")> _
Public MustInherit Class cBaseDocketGroups
  Inherits FENRIZABaseClassCollection(Of cDocketGroup)

  Protected _GlobalClass As cGlobal = Nothing

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A local global exists only if the constructor was given a non-shared one, so passing
      ' Nothing or GlobalsShared both end up here on the shared instance.
      If _GlobalClass IsNot Nothing Then
        'return local global variable if it is set
        Return _GlobalClass
      Else
        'otherwise return shared global
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property


  'This property holds the parent object if any.
  <ForeignKeyTable("tblDocketGroup", "CourtTypeID", "tblDocketGroup", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  Public Overridable Property ParentCourtType() As cCourtType
    Get
      Return _FKP_CourtType
    End Get
    Set(value As cCourtType)
      _FKP_CourtType = value
    End Set
  End Property
  ''' <summary>
  ''' Stays Nothing unless the collection was loaded as a child and the parent was assigned through
  ''' ParentCourtType.
  ''' </summary>
  Protected _FKP_CourtType As cCourtType = Nothing


  Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)

    ' Storing only a distinct instance keeps _GlobalClass Nothing for the shared case, which is
    ' what lets GlobalClass fall back to CourtDataLayer.GlobalsShared.
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then Me._GlobalClass = pGlobal

    ' The same rule applies to the database: _DB_ is set only for a non-shared, non-Nothing pDB,
    ' and otherwise keeps what the base constructor left.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then Me._DB_ = pDB

    ' Init runs after both fields are decided, so it sees the chosen database and global.
    Me.Init()

  End Sub

  ''' <summary>
  ''' No global is stored here, so GlobalClass always returns the shared global for collections
  ''' built this way.
  ''' </summary>
  Sub New()
    MyBase.New()

    Me.Init()

  End Sub

  <IndexInfoItem("PK_tblDocketGroup", "", True, True, True, "tblDocketGroup", "DocketGroupID")> _
  <System.ComponentModel.Description("Load a collection based on the PK_tblDocketGroup index on the DocketGroupID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByDocketGroupID(ByVal pDocketGroupID As System.Int32) As Integer

    Dim SQL As String
    Dim cmd As Common.DbCommand
    Dim iResults As Integer

    ' Only the key value travels as a parameter; the column list and table name come from the
    ' class itself. WITH (NOLOCK) lets the read see uncommitted rows.
    SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK)" & " WHERE DocketGroupID = @DocketGroupID"
    cmd = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@DocketGroupID", pDocketGroupID))

    ' The count or status from the base Load is returned unchanged to the caller.
    iResults = Me.Load(cmd)
    cmd.Dispose()

    Return iResults

  End Function

  <IndexInfoItem("IX_tblDocketGroup_CourtTypeID", "", False, False, False, "tblDocketGroup", "CourtTypeID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblDocketGroup_CourtTypeID index on the CourtTypeID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As System.Int32) As Integer

    Dim SQL As String
    Dim cmd As Common.DbCommand
    Dim iResults As Integer

    ' CourtTypeID is not unique, so this load can bring in several docket groups for one court
    ' type.
    SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK)" & " WHERE CourtTypeID = @CourtTypeID"
    cmd = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))

    iResults = Me.Load(cmd)
    cmd.Dispose()

    Return iResults

  End Function

  <IndexInfoItem("IX_tblDocketGroup_CourtTypeID_Code", "", False, False, False, "tblDocketGroup", "CourtTypeID,Code")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblDocketGroup_CourtTypeID_Code index on the CourtTypeID,Code columns")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCourtTypeIDCode(ByVal pCourtTypeID As System.Int32, ByVal pCode As System.String) As Integer

    Dim SQL As String
    Dim cmd As Common.DbCommand
    Dim iResults As Integer

    ' Both parameters must be added for the two-column filter; a Nothing pCode is passed on as
    ' given to _DB.Param.
    SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK)" & " WHERE CourtTypeID = @CourtTypeID AND Code = @Code"
    cmd = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
    cmd.Parameters.Add(_DB.Param("@Code", pCode))

    iResults = Me.Load(cmd)
    cmd.Dispose()

    Return iResults

  End Function

  <IndexInfoItem("IX_tblDocketGroup_Code", "", False, False, False, "tblDocketGroup", "Code")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblDocketGroup_Code index on the Code column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCode(ByVal pCode As System.String) As Integer

    Dim SQL As String
    Dim cmd As Common.DbCommand
    Dim iResults As Integer

    SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK)" & " WHERE Code = @Code"
    cmd = _DB.GetCommand(SQL)
    cmd.Parameters.Add(_DB.Param("@Code", pCode))

    iResults = Me.Load(cmd)
    cmd.Dispose()

    Return iResults

  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the PK_tblDocketGroup index on the DocketGroupID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByDocketGroupID(ByVal pDocketGroupID As System.Int32) As cDocketGroup

    ' This searches only items already in memory; call a LoadBy function first or the search finds
    ' nothing.
    Return Me.GetItemByFieldValue("DocketGroupID", pDocketGroupID)

  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblDocketGroup_CourtTypeID index on the CourtTypeID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As System.Int32) As cDocketGroup

    ' Several loaded groups may share a CourtTypeID, and this returns a single item from the base
    ' lookup.
    Return Me.GetItemByFieldValue("CourtTypeID", pCourtTypeID)

  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblDocketGroup_CourtTypeID_Code index on the CourtTypeID,Code columns")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCourtTypeIDCode(ByVal pCourtTypeID As System.Int32, ByVal pCode As System.String) As cDocketGroup

    Dim temp As cDocketGroup
    ' Below 25 items the code scans the collection in a loop; from 25 up it hands the search to
    ' the base. For example, with 10 items loaded, each item is compared until the first one
    ' matching both CourtTypeID and Code.
    If Me.Count < 25 Then
      '#The set is small enough to iterate thru
      '#NOTe:  Iterating is much mush faster on smaller sets
      '#Alternate, use the reflection method for all sets no matter the size
      For Each temp In Me
        ' VB's = on strings treats a Nothing Code and an empty pCode as equal.
        If temp.CourtTypeID = pCourtTypeID AndAlso temp.Code = pCode Then
          Return temp
        End If
      Next
    Else
      '#Use Reflection Method, it is faster on larger sets
      Dim FieldNames() As String = {"CourtTypeID", "Code"}
      ' The Values entries must stay in the same order as FieldNames, because the two arrays are
      ' paired by position.
      Dim Values() As Object = {pCourtTypeID, pCode}
      Return MyBase.GetItemByFieldsValues(FieldNames, Values)
    End If
    ' This line is reached only when the loop finds no match, because the large-set branch returns
    ' directly.
    Return Nothing

  End Function

  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblDocketGroup_Code index on the Code column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCode(ByVal pCode As System.String) As cDocketGroup

    Return Me.GetItemByFieldValue("Code", pCode)

  End Function

  Protected Overrides Sub Dispose(disposing As Boolean)
    ' Do this to the base class.
    MyBase.Dispose(disposing)
    ' The base is disposed first; then the references to the parent court type and the local
    ' global are dropped so the collection no longer holds them.
    Me._FKP_CourtType = Nothing

    Me._GlobalClass = Nothing

  End Sub


End Class
