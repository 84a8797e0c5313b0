Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cGL objects for tblGL Table.
''' </summary>
<Serializable(), FENRIZATableInfo("tblGL", "Stores GL account numbers and descriptions.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cGL", CollectionClassName:="cGLs", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), Description("Collection of cGL objects for tblGL Table - Stores GL account numbers and descriptions.")> _
Public MustInherit Class cBaseGLs
	Inherits FENRIZABaseClassCollection(Of cGL)
	
	''' <summary>
	''' Stays Nothing unless the constructor gets a cGlobal other than GlobalsShared.
	''' GlobalClass then falls back to the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property
	
	''' <summary>
	''' Creates a valid instance of cGLs specific to the defined table.
	''' </summary>
	''' <param name="pDB">Database object required to use with this collection</param>
	''' <param name="pGlobal">cGlobals object required to use with this collection</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		
		If Not (pGlobal Is Nothing OrElse pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
		
		If Not (pDB Is DataBaseShared OrElse pDB Is Nothing) Then _DB_ = pDB
		
		Init()
		
	End Sub
	
	''' <summary>
	''' Creates a valid instance of cGLs specific to the defined table.
	''' No parameters, must set _DB manually when client is in Server Proxy Mode.
	''' </summary>
	Public Sub New()
		' Only Init runs. No database or global is assigned here.
		Init()
	End Sub
	
	
	<IndexInfoItem("PK_tblGL", "", True, True, True, "tblGL", "GLID"), _
	Description("Load a collection based on the PK_tblGL index on the GLID column (PRIMARY KEY)")> _
	Public Overridable Function LoadByGLID( _
	ByRef pGLID As Integer _
	) As Integer
		' Build the Select Command
		Dim selectStr As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE GLID = @GLID"
		
		' Only the table and field names are joined into the SQL text. The key goes in solely
		' as the @GLID parameter.
		Dim cmdSel As Common.DbCommand = MyBase._DB.GetCommand(selectStr)
		' pGLID is passed ByRef but never assigned in this method.
		cmdSel.Parameters.Add(MyBase._DB.Param("@GLID", pGLID))
		
		' Whatever Load returns is passed back unchanged after the command is disposed.
		Dim i As Integer = Load(cmdSel)
		
		cmdSel.Dispose()
		
		Return i
		
	End Function
	
	<Description("Get an object in this collection based on the PK_tblGL index on the GLID column (PRIMARY KEY)")> _
	Public Overridable Function GetByGLID( _
	ByRef pGLID As Integer _
	) As cGL
		' Builds no query and searches only the items already in this collection.
		Return GetItemByFieldValue("GLID", pGLID)
	End Function
	
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		
		_GlobalClass = Nothing
	End Sub
	
End Class ' cBaseGLs
