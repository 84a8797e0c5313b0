Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cTemplateHighlight objects for tblTemplateHighlight Table - Holds data about the highlights to use for a template.
''' </summary>
<Serializable(), FENRIZATableInfo("tblTemplateHighlight", "Holds data about the highlights to use for a template.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTemplateHighlight", CollectionClassName:="cTemplateHighlights", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cTemplateHighlight objects for tblTemplateHighlight Table - Holds data about the highlights to use for a template.")> _
Public MustInherit Class cBaseTemplateHighlights
  Inherits FENRIZABaseClassCollection(Of cTemplateHighlight)
#Region "Data Storage"
  ''' <summary>
  ''' Nothing here means GlobalClass uses CourtDataLayer.GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' This holds the parent template only when the caller assigns it through ParentTemplate.
  ''' Nothing in this class loads it.
  ''' </summary>
  Protected _FKP_Template As cTemplate = Nothing
#End Region
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property
#Region "Constructors"
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' The shared globals are never stored, so GlobalClass keeps resolving them at read time.
    If pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared Then
      'do nothing
    Else
      _GlobalClass = pGlobal
    End If
    ' _DB_ is set only for a database other than the shared one. The base constructor has
    ' already received pDB.
    If pDB Is DataBaseShared OrElse pDB Is Nothing Then
      'nothing
    Else
      _DB_ = pDB
    End If
    Init()
  End Sub

  ''' <summary>
  ''' With no arguments, the collection uses the shared globals and whatever database the base
  ''' class defaults to.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

#End Region

#Region "Load By Functions"

    ''' <summary>
    ''' Load a collection based on the <b>PK_tblTemplateHighlight</b> index on the <u>TemplateHighlightID</u> column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pTemplateHighlightID">The value searched for to load the data</param>
    ''' <returns>Integer - Number of items loaded. 0 (Zero) indicates nothing found.</returns>
    <IndexInfoItem("PK_tblTemplateHighlight", "", True, True, True, "tblTemplateHighlight", "TemplateHighlightID"), System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the PK_tblTemplateHighlight index on the TemplateHighlightID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByTemplateHighlightID(pTemplateHighlightID As Integer) As Integer
      Dim lSQL As String
      ' Only the table name and the field list come from the class. The key value is passed as a
      ' parameter. WITH (NOLOCK) reads uncommitted rows, so a row from a transaction that later
      ' rolls back can be loaded.
      lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE TemplateHighlightID = @TemplateHighlightID"
      Dim dbcom As DbCommand = _DB.GetCommand(lSQL)
      dbcom.Parameters.Add(_DB.Param("@TemplateHighlightID", pTemplateHighlightID))
      ' The result is whatever Load returns, which is the number of rows loaded. 0 means no row
      ' matched.
      LoadByTemplateHighlightID = Me.Load(dbcom)
      dbcom.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the <b>IX_tblTemplateHighlight_TemplateID</b> index on the <u>TemplateID</u> column 
    ''' </summary>
    ''' <param name="pTemplateID">The value searched for to load the data</param>
    ''' <returns>Integer - Number of items loaded. 0 (Zero) indicates nothing found.</returns>
    <IndexInfoItem("IX_tblTemplateHighlight_TemplateID", "", False, False, False, "tblTemplateHighlight", "TemplateID"), System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the IX_tblTemplateHighlight_TemplateID index on the TemplateID column")> _
    Public Overridable Function LoadByTemplateID(pTemplateID As Integer) As Integer
      Dim lSQL As String
      ' The TemplateID index is not unique, so this can load many rows for one template.
      lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE TemplateID = @TemplateID"
      Dim dbcom As DbCommand = _DB.GetCommand(lSQL)
      dbcom.Parameters.Add(_DB.Param("@TemplateID", pTemplateID))
      LoadByTemplateID = Me.Load(dbcom)
      dbcom.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the <b>IX_tblTemplateHighlight_HighlightCode</b> index on the <u>HighlightCode</u> column 
    ''' </summary>
    ''' <param name="pHighlightCode">The value searched for to load the data</param>
    ''' <returns>Integer - Number of items loaded. 0 (Zero) indicates nothing found.</returns>
    <IndexInfoItem("IX_tblTemplateHighlight_HighlightCode", "", False, False, False, "tblTemplateHighlight", "HighlightCode"), System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the IX_tblTemplateHighlight_HighlightCode index on the HighlightCode column")> _
    Public Overridable Function LoadByHighlightCode(pHighlightCode As String) As Integer
      Dim lSQL As String
      ' The code is passed as a parameter, so quotes in pHighlightCode do not change the SQL
      ' text. The index is not unique, so several rows may load.
      lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE HighlightCode = @HighlightCode"
      Dim dbcom As DbCommand = _DB.GetCommand(lSQL)
      dbcom.Parameters.Add(_DB.Param("@HighlightCode", pHighlightCode))
      LoadByHighlightCode = Me.Load(dbcom)
      dbcom.Dispose()
    End Function

#End Region

#Region "Get By Functions"

    ''' <summary>
    ''' Get an object in this collection based on the <b>PK_tblTemplateHighlight</b> index on the <u>TemplateHighlightID</u> column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pTemplateHighlightID">The value searched for to load the data</param>
    ''' <returns>cTemplateHighlight object if found; Nothing if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the PK_tblTemplateHighlight index on the TemplateHighlightID column (PRIMARY KEY)")> _
    Public Overridable Function GetByTemplateHighlightID(pTemplateHighlightID As Integer) As cTemplateHighlight
      ' This searches only items already in the collection and never queries the database. Load
      ' first, or the result is Nothing.
      Return Me.GetItemByFieldValue("TemplateHighlightID", pTemplateHighlightID)
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the <b>IX_tblTemplateHighlight_TemplateID</b> index on the <u>TemplateID</u> column 
    ''' </summary>
    ''' <param name="pTemplateID">The value searched for to load the data</param>
    ''' <returns>cTemplateHighlight object if found; Nothing if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the IX_tblTemplateHighlight_TemplateID index on the TemplateID column")> _
    Public Overridable Function GetByTemplateID(pTemplateID As Integer) As cTemplateHighlight
      ' This returns one item even though several loaded rows can share a TemplateID.
      Return Me.GetItemByFieldValue("TemplateID", pTemplateID)
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the <b>IX_tblTemplateHighlight_HighlightCode</b> index on the <u>HighlightCode</u> column 
    ''' </summary>
    ''' <param name="pHighlightCode">The value searched for to load the data</param>
    ''' <returns>cTemplateHighlight object if found; Nothing if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the IX_tblTemplateHighlight_HighlightCode index on the HighlightCode column")> _
    Public Overridable Function GetByHighlightCode(pHighlightCode As String) As cTemplateHighlight
      ' Matching uses only the loaded items. Several may share a HighlightCode and only one is
      ' returned.
      Return Me.GetItemByFieldValue("HighlightCode", pHighlightCode)
    End Function

#End Region

#Region "Foreign Key Parent(s)"

    ''' <summary>
    ''' The setter stores the reference with no check and raises no event. It stays Nothing unless
    ''' a caller sets it.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblTemplateHighlight", "TemplateID", "tblTemplateHighlight", "TemplateID", ParentLink:=True, CascadeSave:=True), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Category("ForeignKeyParent"), System.ComponentModel.Description("Returns a Single cTemplate Item from tblTemplate (Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentTemplate() As cTemplate
      Get
        Return _FKP_Template
      End Get
      Set(ByVal Value As cTemplate)
        _FKP_Template = Value
      End Set
    End Property
#End Region

#Region "Child Reference Table(s)"
#End Region

#Region "Foreign Key Child(s)"
#End Region

#Region " IDisposable Support "
  ''' <summary>
  ''' Override's Base class
  ''' </summary>
  ''' <param name="disposing"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Base cleanup runs before the references are cleared.
    MyBase.Dispose(disposing)
    ' The parent template is released but not disposed, because this collection does not own it.
    _FKP_Template = Nothing
    _GlobalClass = Nothing
  End Sub
#End Region
End Class
