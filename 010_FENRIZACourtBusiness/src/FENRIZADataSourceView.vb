' Replaces SqlDataSourceView at run time so that selects run through the court data layer's
' database, while inserts, updates and deletes go through a business item class created by name.
' ExecuteSelect gets a CourtDataLayer from GetDataLayer and turns the owner's SelectCommand and
' SelectParameters into a provider command. It then raises Selecting, runs the query in the
' owner's DataSourceMode and raises Selected. The write methods load or create the item named by
' the owner's FENRIZAClassName and let it save or delete itself. mSelectCommand, selectException
' and currentSelectParameters carry state from one select into event raising and the filter
' helpers.
Imports System.Collections.Specialized
Imports System.Data.Common
Imports System.Globalization
Imports System.Reflection
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports FENRIZA.SharedRemoting

Public Class FENRIZADataSourceView
	Inherits SqlDataSourceView

	Private originalView As DataSourceView
	Private session As HttpSessionState
	Private context As HttpContext
	Private owner As FENRIZADataSource
	''' <summary>
	''' Command of the latest select that got past Selecting; RaiseOnSelected puts it into the
	''' Selected event arguments.
	''' </summary>
	Private mSelectCommand As DbCommand
	''' <summary>
	''' Exception from the latest select, reset to Nothing before each query so a success is not
	''' reported with an earlier error.
	''' </summary>
	Private selectException As Exception
	''' <summary>
	''' Parameter collection captured in OnSelecting; GetCurrentSelectFilterExpression substitutes
	''' its values and so needs a select to have run first.
	''' </summary>
	Private currentSelectParameters As DbParameterCollection

	Public Sub New(ByVal owner As SqlDataSource, ByVal name As String, ByVal context As HttpContext, ByVal originalView As DataSourceView, ByVal session As HttpSessionState)
		MyBase.New(owner, name, context)
		' Holds Nothing when the owner is a plain SqlDataSource, and every later owner access
		' expects a FENRIZADataSource.
		Me.owner = TryCast(owner, FENRIZADataSource)
		Me.originalView = originalView
		Me.session = session
		Me.context = context
	End Sub

	''' <summary>
	''' Picks the data layer in this order: the shared DLShared, the request's Items("DL_Main"), the
	''' Application("ExciseAppRemoteObject") entry, and finally a new CourtDataLayer on the owner's
	''' connection string, which is the only choice outside a web request.
	''' </summary>
	Protected Function GetDataLayer() As CourtDataLayer
		Dim tDL As CourtDataLayer = Nothing
		If CourtDataLayer.DLShared IsNot Nothing Then
			tDL = CourtDataLayer.DLShared
		Else
			If HttpContext.Current IsNot Nothing Then
				Dim sKey As String = "DL_Main"
				tDL = CType(HttpContext.Current.Items(sKey), CourtDataLayer)
				If tDL Is Nothing Then tDL = CType(HttpContext.Current.Application("ExciseAppRemoteObject"), CourtDataLayer)
			End If
			If tDL Is Nothing Then tDL = New CourtDataLayer(False, owner.ConnectionString, True, 0)
		End If
		Return tDL
	End Function

	''' <summary>
	''' Builds one provider DbParameter per ASP.NET Parameter, copying name, evaluated value,
	''' direction and size; values come from GetValues against the current request and are looked up
	''' by parameter name.
	''' </summary>
	Private Sub InitializeParameters(ByVal tDL As CourtDataLayer, ByVal command As DbCommand, ByVal parameters As ParameterCollection, ByVal exclusionList As IDictionary)
		Dim parameterValues As IOrderedDictionary = parameters.GetValues(HttpContext.Current, owner)
		For Each oParam As Parameter In parameters
			Dim dbParam As DbParameter = tDL.DataBase.CreateParameter()
			dbParam.ParameterName = oParam.Name
			dbParam.Value = DirectCast(parameterValues, IDictionary)(oParam.Name)
			dbParam.Direction = oParam.Direction
			dbParam.Size = oParam.Size
			command.Parameters.Add(dbParam)
		Next
	End Sub

	Protected Overrides Function ExecuteSelect(ByVal arguments As DataSourceSelectArguments) As IEnumerable
		Dim tDL As CourtDataLayer = GetDataLayer()
		' The query text is the owner's SelectCommand as written, so the parameter names inside it
		' must match the SelectParameters names.
		Dim cmd As DbCommand = tDL.DataBase.GetCommand(owner.SelectCommand.ToString())
		If owner.SelectParameters.Count > 0 Then InitializeParameters(tDL, cmd, owner.SelectParameters, Nothing)
		Dim selectingArgs As New SqlDataSourceSelectingEventArgs(cmd, arguments)
		OnSelecting(selectingArgs)
		' A cancelled select returns before touching the database, and the fields from the
		' previous select are left as they were.
		If selectingArgs.Cancel Then Return Nothing
		mSelectCommand = cmd
		selectException = Nothing
		Dim oResult As IEnumerable
		Dim iRows As Integer = -1
		Try
			' DataSet mode reports the first table's row count, while DataReader mode and a
			' DataSet with no tables report -1; e.g. a 25-row result in DataSet mode raises
			' Selected with 25.
			If owner.DataSourceMode = SqlDataSourceMode.DataSet Then
				Dim ds As DataSet = tDL.DataBase.GetDataSet(cmd, False)
				If ds.Tables.Count > 0 Then iRows = ds.Tables(0).Rows.Count
				oResult = ds.CreateDataReader()
			Else
				oResult = tDL.DataBase.GetDataReader(cmd)
			End If
		Catch ex As Exception
			selectException = ex
			' The exception is rethrown with its stack unless a Selected handler set
			' ExceptionHandled, in which case the select yields Nothing.
			If Not RaiseOnSelected(0) Then Throw
			Return Nothing
		End Try
		RaiseOnSelected(iRows)
		Return oResult
	End Function

	''' <summary>
	''' Calls the base OnSelected directly, because the override below only records state and does
	''' not raise the event.
	''' </summary>
	Private Function RaiseOnSelected(ByVal rowCount As Integer) As Boolean
		Dim args As New SqlDataSourceStatusEventArgs(mSelectCommand, rowCount, selectException)
		MyBase.OnSelected(args)
		Return args.ExceptionHandled
	End Function

	''' <summary>
	''' Records the command and exception instead of raising Selected; the event is raised only
	''' through RaiseOnSelected.
	''' </summary>
	Protected Overrides Sub OnSelected(ByVal e As SqlDataSourceStatusEventArgs)
		mSelectCommand = e.Command
		selectException = e.Exception
	End Sub

	Protected Overrides Sub OnSelecting(ByVal e As SqlDataSourceSelectingEventArgs)
		' Captured before the base raises Selecting, as a reference to the same collection, so
		' parameters that handlers add or change are visible later.
		currentSelectParameters = e.Command.Parameters
		MyBase.OnSelecting(e)
	End Sub

	''' <summary>
	''' Needs FENRIZAClassName set. Loads the item by the key stored under the item's own
	''' IDFieldName, converted with CInt, so a missing key becomes CInt(Nothing) = 0; deletes only
	''' when Load left ID above zero, and returns -1 either way.
	''' </summary>
	Protected Overrides Function ExecuteDelete(ByVal keys As IDictionary, ByVal oldValues As IDictionary) As Integer
		Dim tDL As CourtDataLayer = GetDataLayer()
		If tDL Is Nothing Then
			Return 0
		Else
			If owner.FENRIZAClassName.Trim() = "" Then Throw New ApplicationException("To use Deletion with FENRIZADataSources you must set the FENRIZAClassName Property, ie FENRIZAClassName=""cSetting""")
			Dim oItem As FENRIZABaseClassItem = CType(CreateClassByName(owner.FENRIZAClassName, tDL), FENRIZABaseClassItem)
			Dim iRet As Integer = -1
			oItem.Load(CInt(keys(oItem.IDFieldName)))
			If oItem.ID > 0 Then oItem.Delete(True)
			oItem.Dispose()
			Return iRet
		End If
	End Function

	''' <summary>
	''' Loads the item by the key under its IDFieldName and copies each entry of values into the
	''' same-named field only when ID is above zero; Save is called and its result returned in both
	''' cases, and fields absent from values keep their loaded contents.
	''' </summary>
	Protected Overrides Function ExecuteUpdate(ByVal keys As IDictionary, ByVal values As IDictionary, ByVal oldValues As IDictionary) As Integer
		Dim tDL As CourtDataLayer = GetDataLayer()
		If tDL Is Nothing Then
			Return 0
		Else
			If owner.FENRIZAClassName.Trim() = "" Then Throw New ApplicationException("To use Updating with FENRIZADataSources you must set the FENRIZAClassName Property, ie FENRIZAClassName=""cSetting""")
			Dim oItem As FENRIZABaseClassItem = CType(CreateClassByName(owner.FENRIZAClassName, tDL), FENRIZABaseClassItem)
			Dim iRet As Integer = -1
			oItem.Load(CInt(keys(oItem.IDFieldName)))
			If oItem.ID > 0 Then
				For Each entry As DictionaryEntry In values
					oItem.FieldByName(CStr(entry.Key)) = entry.Value
				Next
			End If
			iRet = oItem.Save()
			oItem.Dispose()
			Return iRet
		End If
	End Function

	''' <summary>
	''' Resolves "FENRIZA.Court.Business." plus the name in this assembly, ignoring case, and
	''' calls the public (database, globals) constructor. Item classes therefore need that
	''' two-argument constructor. Errors are rethrown as ArgumentException naming psName.
	''' </summary>
	Public Function CreateClassByName(ByVal psName As String, ByVal tDL As CourtDataLayer) As Object
		Dim oRet As Object = Nothing
		' Argument order matches the item constructors New(pDB, pGlobal).
		Dim args As Object() = New Object() {tDL.DataBase, tDL.Globals}
		Try
			oRet = Me.GetType().Assembly.CreateInstance("FENRIZA.Court.Business." & psName, True, BindingFlags.Instance Or BindingFlags.Public, Nothing, args, CultureInfo.CurrentCulture, Nothing)
		Catch ex As Exception
			Throw New ArgumentException("Check your FENRIZAClassName Property on the datasource, Could not create class """ & psName & """ by Name : " & ex.Message, "psName", ex)
		End Try
		' Assembly.CreateInstance returns Nothing rather than throwing when no type has that name,
		' so this second check is needed.
		If oRet Is Nothing Then Throw New ArgumentException("Check your FENRIZAClassName Property on the datasource, Could not create class """ & psName & """ by Name", "psName")
		Return oRet
	End Function

	''' <summary>
	''' Creates a fresh item, sets each entry of values by field name with no ID check, and returns
	''' what Save returns.
	''' </summary>
	Protected Overrides Function ExecuteInsert(ByVal values As IDictionary) As Integer
		Dim tDL As CourtDataLayer = GetDataLayer()
		If tDL Is Nothing Then
			Return 0
		Else
			If owner.FENRIZAClassName.Trim() = "" Then Throw New ApplicationException("To use Inserting with FENRIZADataSources you must set the FENRIZAClassName Property, ie FENRIZAClassName=""cSetting""")
			Dim oItem As FENRIZABaseClassItem = CType(CreateClassByName(owner.FENRIZAClassName, tDL), FENRIZABaseClassItem)
			Dim iRet As Integer = -1
			For Each entry As DictionaryEntry In values
				oItem.FieldByName(CStr(entry.Key)) = entry.Value
			Next
			iRet = oItem.Save()
			oItem.Dispose()
			Return iRet
		End If
	End Function

	''' <summary>
	''' Copies parameter values into same-named row columns by position, skipping Nothing so those
	''' columns keep their contents; each parameter name must be a column of the row.
	''' </summary>
	Private Sub ExtractCommandParametersToDataRow(ByVal parameters As ParameterCollection, ByVal row As DataRow)
		Dim parameterValues As IOrderedDictionary = parameters.GetValues(context, owner)
		For i As Integer = 0 To parameters.Count - 1
			If parameterValues(i) IsNot Nothing Then row(parameters(i).Name) = parameterValues(i)
		Next
	End Sub

	''' <summary>
	''' Turns a value into a SQL literal: strings are quoted with inner quotes doubled, so it's
	''' becomes 'it''s'; DateTime is quoted in invariant culture; anything else uses ToString
	''' unquoted, and Nothing throws there.
	''' </summary>
	Private Shared Function FormatValue(ByVal value As Object) As String
		If TypeOf value Is String Then
			Dim sValue As String = DirectCast(value, String)
			Return "'" & sValue.Replace("'", "''") & "'"
		Else
			If TypeOf value Is DateTime Then
				Dim dtValue As DateTime = DirectCast(value, DateTime)
				Return "'" & dtValue.ToString(CultureInfo.InvariantCulture) & "'"
			Else
				Return value.ToString()
			End If
		End If
	End Function

	''' <summary>
	''' Joins key entries with AND, e.g. {CaseID: 7, Title: "A", Note: Nothing} gives "CaseID = 7
	''' AND Title = 'A' AND Note Is Null"; entries must be DictionaryEntry values, and an empty set
	''' gives an empty string.
	''' </summary>
	Private Function SelectRecordString(ByVal keys As IEnumerable) As String
		Dim sRet As String = String.Empty
		For Each entry As DictionaryEntry In keys
			If sRet <> String.Empty Then sRet &= " AND "
			If entry.Value IsNot Nothing Then
				sRet = sRet & entry.Key.ToString() & " = " & FormatValue(entry.Value)
			Else
				sRet = sRet & entry.Key.ToString() & " Is Null"
			End If
		Next
		Return sRet
	End Function

	Private Function GetCurrentSelectFilterExpression() As String
		' The first WHERE anywhere in the text is used, compared without case; with none there is
		' no filter.
		Dim iWherePos As Integer = owner.SelectCommand.IndexOf("WHERE", StringComparison.InvariantCultureIgnoreCase)
		Dim sFilter As String
		If iWherePos = -1 Then
			Return String.Empty
		Else
			' Everything after WHERE is kept, including any ORDER BY; e.g. "... WHERE CaseID =
			' @CaseID" with @CaseID = 7 becomes " CaseID = 7".
			sFilter = owner.SelectCommand.Substring(iWherePos + "WHERE".Length)
			For Each oParam As DbParameter In currentSelectParameters
				sFilter = sFilter.Replace(oParam.ParameterName, FormatValue(oParam.Value))
			Next
			Return sFilter
		End If
	End Function

	''' <summary>
	''' Compares position by position over the candidate's length only, stopping at the first
	''' mismatch; rowKey must be at least that long and hold no Nothing, and an empty candidate
	''' always matches.
	''' </summary>
	Private Shared Function CompareRowKeys(ByVal rowKey As Object(), ByVal candidateKey As Object()) As Boolean
		Dim bMatch As Boolean = True
		For i As Integer = 0 To candidateKey.Length - 1
			If Not rowKey(i).Equals(candidateKey(i)) Then
				bMatch = False
				Exit For
			End If
		Next
		Return bMatch
	End Function

End Class
