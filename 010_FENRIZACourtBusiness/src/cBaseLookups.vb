Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports FENRIZA.Court.DataLayer
Imports FENRIZA.Court.TableConstants
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Core

<Serializable()> _
<FENRIZATableInfo("tblLookup", "Generic Code Lookup Table, designed for simple Code to Description displays", _
 	FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
 	SingleClassName:="cLookup", CollectionClassName:="cLookups", HasGlobalPointer:=True, IsAdminClass:=True, _
 	IsSettingsClass:=False)> _
<Description("Collection of cLookup objects for tblLookup Table - Generic Code Lookup Table, designed for simple Code to Description displays")> _
Public MustInherit Class cBaseLookups
	Inherits FENRIZABaseClassCollection(Of cLookup)

	' code here will never be overwritten by generator


	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' When no global of its own was given, GlobalClass never returns Nothing. It falls
			' back to the shared business layer instance.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared ' our shared business layer version
			End If

			Return _GlobalClass
		End Get
	End Property

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' this is a subclass, so only set the _DB or _GlobalClass if we actually have something to set it

		If pGlobal IsNot Nothing AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
			' Only a global other than the shared one is stored. Passing GlobalsShared leaves
			' this Nothing, and the getter returns GlobalsShared anyway.
			_GlobalClass = pGlobal
		End If


		' A Nothing database or the shared database leaves _DB_ untouched, so only a separate
		' connection is recorded here.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso (Not pDB Is Nothing) Then
			_DB_ = pDB
		End If

		' Init runs after both fields are settled, so it sees the chosen global and database.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()

		Init()
	End Sub


	<IndexInfoItem("PK_tblLookup", "", True, True, True, "tblLookup", "LookupID")> _
	<Description("Load a collection based on the PK_tblLookup index on the LookupID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByLookupID(pLookupID As Integer) As Integer
		' obtain the dbcommand object
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE LookupID = @LookupID"
		' Only the field list and table name are concatenated into the SQL. Caller values go
		' in through parameters.
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		' The parameter name must match the @LookupID placeholder in strSQL.
		cmd.Parameters.Add(_DB.Param("@LookupID", pLookupID))
		' call out to our other class
		Dim lngRet As Integer = Load(cmd)

		' release the command object
		cmd.Dispose()

		Return lngRet
	End Function

	<IndexInfoItem("IX_tblLookup_LookupGroup_LookupKey", "", False, False, False, "tblLookup", "LookupGroup,LookupKey")> _
	<Description("Load a collection based on the IX_tblLookup_LookupGroup_LookupKey index on the LookupGroup,LookupKey columns")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByLookupGroupLookupKey(pLookupGroup As String, pLookupKey As String) As Integer
		' obtain the dbcommand object
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE LookupGroup = @LookupGroup AND LookupKey = @LookupKey"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		' These parameters pair with the two placeholders in strSQL. Renaming one side without
		' the other breaks the query.
		cmd.Parameters.Add(_DB.Param("@LookupGroup", pLookupGroup))
		cmd.Parameters.Add(_DB.Param("@LookupKey", pLookupKey))
		' call out to our other class
		Dim lngRet As Integer = Load(cmd)

		' release the command object
		cmd.Dispose()

		Return lngRet
	End Function

	<IndexInfoItem("IX_tblLookup_LookupGroup_includeAll", "", False, False, False, "tblLookup", "LookupGroup")> _
	<Description("Load a collection based on the IX_tblLookup_LookupGroup_includeAll index on the LookupGroup column")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByLookupGroup(pLookupGroup As String) As Integer
		' obtain the dbcommand object
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE LookupGroup = @LookupGroup"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@LookupGroup", pLookupGroup))
		' call out to our other class
		Dim lngRet As Integer = Load(cmd)

		' release the command object
		cmd.Dispose()

		Return lngRet
	End Function

	<IndexInfoItem("_dta_index_tblLookup_17_1900234220__K4_K2_3", "", False, False, False, "tblLookup", "LookupGroup,Code")> _
	<Description("Load a collection based on the _dta_index_tblLookup_17_1900234220__K4_K2_3 index on the LookupGroup,Code columns")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByLookupGroupCode(pLookupGroup As String, pCode As String) As Integer
		' obtain the dbcommand object
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE LookupGroup = @LookupGroup AND Code = @Code"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@LookupGroup", pLookupGroup))
		cmd.Parameters.Add(_DB.Param("@Code", pCode))
		' call out to our other class
		Dim lngRet As Integer = Load(cmd)

		' release the command object
		cmd.Dispose()

		Return lngRet
	End Function

	<IndexInfoItem("IX_tblLookup_LookupKey", "", False, False, False, "tblLookup", "LookupKey")> _
	<Description("Load a collection based on the IX_tblLookup_LookupKey index on the LookupKey column")> _
	<Category("IndexBasedLoadBy")> _
	Overridable Function LoadByLookupKey(pLookupKey As String) As Integer
		' obtain the dbcommand object
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE LookupKey = @LookupKey"
		Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

		cmd.Parameters.Add(_DB.Param("@LookupKey", pLookupKey))
		' call out to our other class
		Dim lngRet As Integer = Load(cmd)

		' release the command object
		cmd.Dispose()

		Return lngRet
	End Function

	<Description("Get an object in this collection based on the PK_tblLookup index on the LookupID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Overridable Function GetByLookupID(pLookupID As Integer) As cLookup
		Return GetItemByFieldValue("LookupID", pLookupID)
	End Function

	<Description("Get an object in this collection based on the IX_tblLookup_LookupGroup_LookupKey index on the LookupGroup,LookupKey columns")> _
	<Category("IndexBasedGetBy")> _
	Overridable Function GetByLookupGroupLookupKey(pLookupGroup As String, pLookupKey As String) As cLookup
		' check with the collection to see if we already have a match in memory
		' when the # of items gets large it's faster to let the collection do the find
		If Me.Count < 25 Then

			' The scan covers only items already in memory and never queries the database. A
			' count of exactly 25 already takes the Else branch.
			For Each pItem As cLookup In Me
				' VB string = treats Nothing as an empty string, so a Nothing argument matches
				' an item whose LookupGroup is empty, and the reverse.
				If Not pItem.LookupGroup = pLookupGroup Then Continue For
				If Not pItem.LookupKey = pLookupKey Then Continue For

				' if we made it this far, all fields match
				Return pItem
			Next
		Else
			' more than 25, let the collection do the find
			Dim vntEntries = New String() {"LookupGroup", "LookupKey"}
			' Values must stay in the same order as vntEntries, because each value is matched
			' against the field name at the same position.
			Dim vntValues = New Object() {pLookupGroup, pLookupKey}
			Return MyBase.GetItemByFieldsValues(vntEntries, vntValues)
		End If

		' This is reached only when the scan finds no match. The Else branch returns whatever
		' GetItemByFieldsValues gives back.
		Return Nothing
	End Function

	<Description("Get an object in this collection based on the IX_tblLookup_LookupGroup_includeAll index on the LookupGroup column")> _
	<Category("IndexBasedGetBy")> _
	Overridable Function GetByLookupGroup(pLookupGroup As String) As cLookup
		' LookupGroup alone matches the whole set of rows that LoadByLookupGroup loads, yet
		' this returns a single cLookup, chosen by GetItemByFieldValue.
		Return GetItemByFieldValue("LookupGroup", pLookupGroup)
	End Function

	<Description("Get an object in this collection based on the _dta_index_tblLookup_17_1900234220__K4_K2_3 index on the LookupGroup,Code columns")> _
	<Category("IndexBasedGetBy")> _
	Overridable Function GetByLookupGroupCode(pLookupGroup As String, pCode As String) As cLookup
		' check with the collection to see if we already have a match in memory
		' when the # of items gets large it's faster to let the collection do the find
		If Me.Count < 25 Then

			' This scan follows the same rules as GetByLookupGroupLookupKey, with Code in
			' place of LookupKey.
			For Each pItem As cLookup In Me
				If Not pItem.LookupGroup = pLookupGroup Then Continue For
				If Not pItem.Code = pCode Then Continue For

				' if we made it this far, all fields match
				Return pItem
			Next
		Else
			' more than 25, let the collection do the find
			Dim vntEntries = New String() {"LookupGroup", "Code"}
			Dim vntValues = New Object() {pLookupGroup, pCode}
			Return MyBase.GetItemByFieldsValues(vntEntries, vntValues)
		End If

		Return Nothing
	End Function

	<Description("Get an object in this collection based on the IX_tblLookup_LookupKey index on the LookupKey column")> _
	<Category("IndexBasedGetBy")> _
	Overridable Function GetByLookupKey(pLookupKey As String) As cLookup
		Return GetItemByFieldValue("LookupKey", pLookupKey)
	End Function


  	Protected Overrides Sub Dispose(disposing As Boolean)
  		' After the base disposal clears _GlobalClass, the GlobalClass property falls back to
  		' GlobalsShared rather than returning Nothing.
  		MyBase.Dispose(disposing)

  		' dispose of our local variables
  		_GlobalClass = Nothing
  	End Sub

End Class ' end class definition


#Region " Revision History "
' Generated on 11/01/2021 10:34:28
#End Region
