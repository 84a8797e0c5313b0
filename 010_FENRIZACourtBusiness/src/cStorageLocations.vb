Imports System.ComponentModel
<Description("Stroes data about what top level storage locations are available in the county. - Collection of cStorageLocation objects for tblStorageLocation Table")> _
Public Class cStorageLocations
	Inherits cBaseStorageLocations

	''' <summary>
	''' Do not use this constructor directly - it is required for Web Services, and is only public so it will run from other projects.  Doing so will produce unexpected results
	''' </summary>
	''' <remarks></remarks>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
		Public Sub New()
		MyBase.New()
	End Sub

	' constructor to allow the class to be intiated with the needs of BOTH progressive and non-progressive databases
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	Public Sub SetAllHomePaths()
		For Each st As cStorageLocation In Me
			st.SetHomeLocations()
		Next
	End Sub

	''' <summary>
	'''  a Helper function that will take the container id and will go thru the database to find the start of a path to 
	'''  a given container and builds the sub portion of the family tree from the last container found
	''' </summary>
	''' <param name="pID"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function FindContainer(ByVal pID As Integer) As cStorageContainer
		Dim rVal As cStorageContainer = Nothing
		' code from the SET HOME METHOD
		Dim dtset As DataSet = Nothing
		Using cn As New SqlClient.SqlConnection(GlobalClass.Database.GetConnectionStringFull())
			cn.Open()
			Using cmd As New SqlClient.SqlCommand("win_PathToContainer_2_6", cn)
				cmd.CommandType = CommandType.StoredProcedure
				Dim param As SqlClient.SqlParameter = cmd.CreateParameter()
				With param
					.ParameterName = "StorageContainerID"
					.SqlDbType = SqlDbType.Int
					.Value = pID
				End With
				cmd.Parameters.Add(param)
				dtset = GlobalClass.Database.ExecuteDataSet(cmd)

			End Using
		End Using
		Dim currentrow As DataRow = Nothing
		Dim locationID As Integer = 0
		Dim containerID As Integer = 0
		Dim locationItem As cStorageLocation = Nothing
		' if we have a valid data set, get go thru it
		If (Not (dtset Is Nothing)) Then
			If dtset.Tables(0) IsNot Nothing AndAlso dtset.Tables(0).Rows.Count > 0 Then
				For rowIndex As Integer = 0 To dtset.Tables(0).Rows.Count - 1
					currentrow = dtset.Tables(0).Rows(rowIndex)
					locationID = ElvaRo.Conversion.CIntFromObj(currentrow("StorageContainerID"))
					If rowIndex = 0 Then
						' the first row holds the storage location the path starts from
						If locationID <> -1 Then
							Exit For
						End If
						locationID = ElvaRo.Conversion.CIntFromObj(currentrow("StorageLocationID"))
						If Me.Contains(locationID) Then
							locationItem = Me(locationID)
						End If
						If locationItem Is Nothing Then
							Exit For
						End If
					ElseIf rowIndex = 1 Then
						rVal = locationItem.StorageContainers.GetByStorageContainerID(locationID)
						If (rVal Is Nothing) Then
							Exit For
						End If
						containerID = ElvaRo.Conversion.CIntFromObj(currentrow("ChildContainerID"))
					Else
						rVal = rVal.ChildContainers(containerID).Container
						If rVal Is Nothing OrElse rVal.ID <> locationID Then
							Exit For
						End If
						containerID = ElvaRo.Conversion.CIntFromObj(currentrow("ChildContainerID"))
					End If
				Next
				currentrow = Nothing
				dtset.Dispose()
				dtset = Nothing
				locationItem = Nothing
			End If
		End If


		If (Not rVal Is Nothing) AndAlso (rVal.ID = pID) Then
			Return rVal
		Else
			' indicates that we need to find the path
			For Each st As cStorageLocation In Me
				If st.AcceptsContainers Then
					rVal = st.FindContainer(pID)
					If (Not rVal Is Nothing) Then
						' return the item that matched what we are looking for
						Return rVal
					End If
				End If
			Next
			Return Nothing
		End If
	End Function
	Public Function GetCheckOutLocationByDescription(ByVal location As String) As cStorageLocation
		For Each loc As cStorageLocation In Me
			If String.Compare(loc.Description, location, True) = 0 AndAlso (Not loc.AcceptsContainers) Then
				Return loc
			End If
		Next
		Return Nothing
	End Function
End Class
