' Loads the application settings that belong to one named setting group into this collection and
' indexes them by key. The parameterless Load is blocked, so callers must use Load with a group
' name. That method queries the settings table filtered by group and rebuilds the key-to-ID table
' from the loaded items. If CheckForFields returns a positive value, it reloads the same group,
' and a per-instance counter limits how often that can happen.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FENRIZA.Common
Imports FENRIZA.Common.Interfaces
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Common.Interfaces
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Common.Strings
Imports FENRIZA.SharedRemoting.FENRIZADataBase
Imports ElvaRo


<Serializable()>
<FENRIZATableInfo("tblSetting", "Stores application configuration settings.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSetting", CollectionClassName:="cSettings", HasGlobalPointer:=False, IsAdminClass:=False, IsSettingsClass:=True)>
<Description("Collection of cSetting objects for tblSetting Table - Stores application configuration settings.")>
Partial Public MustInherit Class cBaseSettings
	Inherits FENRIZABaseClassCollection(Of cSetting) 

#Region " Class Variables "

	''' <summary>
	''' Maps each SettingKey to its SettingID; rebuilt after every query in Load.
	''' </summary>
	Protected htSettingsKeys As Hashtable = Nothing
	Protected _SettingGroup As String
	''' <summary>
	''' Counts calls to Load(group) on this instance, including the reload it makes itself.
	''' </summary>
	Protected _SettingsLoadCount As Integer = 0
#End Region

#Region " Constructors "

	Public Sub New(ByVal pDB As FENRIZADataBase)
		MyBase.New(pDB)
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

#End Region

#Region " Loading methods "

	Public Shadows Function Load() As Integer
		' Rows must be filtered by a setting group, so loading every row is refused.
		Throw New ApplicationException("Settings Class Needs a Group Name passed as a load argument!")
	End Function

	Public Overridable ReadOnly Property SettingGroup() As String
		Get
			Return _SettingGroup
		End Get
	End Property

	Public Shadows Function Load(ByVal psSettingGroup As String) As Integer

		_SettingsLoadCount += 1
		' From the fourth call onward, Load returns 0 without querying.
		If _SettingsLoadCount > 3 Then Return 0
		' A whitespace-only group name is rejected as well.
		If StringUtils.GetString(psSettingGroup, "").Trim() = "" Then Throw New ArgumentNullException("Setting Group passed as Null or nothing, cannot load")
		_SettingGroup = psSettingGroup

		Dim proc As String = "SELECT * FROM " & GetTableName & " WHERE SettingGroup=@SettingGroup"
		Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(proc)
		Dim cnt As Integer
		Try
			DBCmd.Parameters.Add(_DB.Param("SettingGroup", SettingGroup))
			cnt = MyBase.Load(DBCmd)
		Finally
			DBCmd.Dispose()		'clean up sql command object
		End Try
		htSettingsKeys = New Hashtable
		For Each fc As cSetting In Items
			' When keys repeat, the first row's ID is kept and later duplicates are only logged.
			If htSettingsKeys.Contains(fc.SettingKey) Then
				System.Diagnostics.Debug.Print("duplicate key " & fc.SettingKey)
			Else
				htSettingsKeys.Add(fc.SettingKey, fc.SettingID)
			End If
		Next
		If CheckForFields() > 0 Then
			' The reload's count replaces the first count.
			cnt = Me.Load(psSettingGroup)
		End If

		Return cnt
	End Function

#End Region

End Class
