' Holds the tblTemplateObject rows as a collection of cTemplateObject items. The LoadBy methods
' build a parameterized SELECT over the table's field list and hand the command to the inherited
' Load, which fills the collection. The GetBy methods then search only the items already loaded.
' The class can also hold its own global collection and database, falling back to the
' CourtDataLayer shared instances, plus a parent cTemplate that is assigned from outside.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
<Serializable()> _
<FENRIZATableInfo("tblTemplateObject", "Links template objects to a template.  Template objects can be fields or other templates.   For example, in a Q/A grid, each template object represents a row.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTemplateObject", CollectionClassName:="cTemplateObjects", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cTemplateObject objects for tblTemplateObject Table - Links template objects to a template.  Template objects can be fields or other templates.   For example, in a Q/A grid, each template object represents a row.")> _
Public MustInherit Class cBaseTemplateObjects
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cTemplateObject)
	''' <summary>
	''' Set only when the caller supplies a cGlobal that differs from the shared one; Nothing means
	''' the shared instance is used.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
            ' The fallback is evaluated on every read, so the shared globals serve whenever no
            ' distinct collection was passed in.
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

	''' <summary>
	''' Parent template, assigned only through ParentTemplate; it stays Nothing unless the
	''' collection was loaded as a child.
	''' </summary>
	Protected _FKP_Template As cTemplate = Nothing

	''' <summary>
	''' Create this collection of cTemplateObject(s) with the objects specified in the pDB collection.
	''' </summary>
	''' <param name="pDB">FENRIZADataBase (Enterprise Library) connection to database.</param>
	''' <param name="pGlobal">Pass a reference to an existing cGlobal collection if you already have one loaded and don't want to incur overhead of loading references.</param>
	''' <remarks>Passing a reference to a global collection that exists prevents the load of the Global Table references when you call the Load methods on the collections.</remarks>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Storing only a non-shared reference keeps _GlobalClass Nothing in the default case, so
		' GlobalClass keeps resolving through CourtDataLayer.
		If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is set only for a non-null connection other than the shared one; otherwise the base
		' constructor's choice of database stands.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs after both overrides are in place.
		Init()
	End Sub

	''' <summary>
	''' Create this collection of objects.  Must also set the database to load from before you can load objects into this collection.
	''' </summary>
	Public Sub New()
		' No database is given here, so one must be set before any LoadBy call.
		MyBase.New()
		Init()
	End Sub


	<IndexInfoItem("IX_tblTemplateObject_TemplateID", "", False, False, False, "tblTemplateObject", "TemplateID")> _
	<Description("Load a collection based on the IX_tblTemplateObject_TemplateID index on the TemplateID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByTemplateID(ByVal pTemplateID As Integer) As Integer
		' WITH (NOLOCK) reads without taking shared locks, so uncommitted changes by other
		' sessions can be returned. The ID is bound as a parameter, not concatenated into the SQL.
		Dim c_sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateID = @TemplateID"
		Dim db As DbCommand = _DB.GetCommand(c_sSQL)
		db.Parameters.Add(_DB.Param("@TemplateID", pTemplateID))
		' The integer from the inherited Load is passed back to the caller unchanged.
		Dim iRes As Integer = Load(db)
		db.Dispose()
		Return iRes
	End Function
	<IndexInfoItem("PK_tblTemplateObject", "", True, True, True, "tblTemplateObject", "TemplateObjectID")> _
	<Description("Load a collection based on the PK_tblTemplateObject index on the TemplateObjectID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByTemplateObjectID(ByVal pTemplateObjectID As Integer) As Integer
		' Same pattern as LoadByTemplateID, keyed on the primary key, so at most one row matches.
		Dim c_sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateObjectID = @TemplateObjectID"
		Dim db As DbCommand = _DB.GetCommand(c_sSQL)
		db.Parameters.Add(_DB.Param("@TemplateObjectID", pTemplateObjectID))
		Dim iRes As Integer = Load(db)
		db.Dispose()
		Return iRes
	End Function

	<Description("Get an object in this collection based on the IX_tblTemplateObject_TemplateID index on the TemplateID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByTemplateID(ByVal pTemplateID As Integer) As cTemplateObject
		' Searches loaded items only. Several objects can share a TemplateID, so this returns the
		' first in collection order, or Nothing when none match.
		Return (From x In Me Where x.TemplateID = pTemplateID).FirstOrDefault
	End Function

	<Description("Get an object in this collection based on the PK_tblTemplateObject index on the TemplateObjectID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByTemplateObjectID(ByVal pTemplateObjectID As Integer) As cTemplateObject
		' Returns Nothing when no loaded item has this ID; nothing is read from the database.
		Return (From x In Me Where x.TemplateObjectID = pTemplateObjectID).FirstOrDefault
	End Function

	<Description("Returns a Single cTemplate Item from tblTemplate (Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblTemplateObject", "TemplateID", "tblTemplateObject", "TemplateID", ParentLink:=True, CascadeSave:=True)> _
	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentTemplate() As cTemplate
		Get
			Return _FKP_Template
		End Get
		Set(ByVal value As cTemplate)
			_FKP_Template = value
		End Set
	End Property

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		' Clearing both references after the base dispose drops this collection's links to its
		' parent template and to any globals it held.
		_FKP_Template = Nothing

		_GlobalClass = Nothing

	End Sub
End Class
