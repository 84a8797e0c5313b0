Imports System.ComponentModel

''' --------------------------------------------------------------------------------------------------------
''' <summary>
''' Stores the group members of tblStorageItem records that have designated as groups. - Individual Row Class for the tblStorageItemGroup Table
''' </summary>
''' --------------------------------------------------------------------------------------------------------
<Description("Stores the group members of tblStorageItem records that have designated as groups. - Individual Row Class for the tblStorageItemGroup Table")> _
Public Class cStorageItemGroup
	Inherits cBaseStorageItemGroup

	''' <summary>
	''' Cached on first access and reused afterwards.
	''' </summary>
	Private _memberStorageItem As cStorageItem = Nothing
	''' <summary>
	''' False when the item was taken from an open global case's collection, so Dispose leaves
	''' that case's object alone.
	''' </summary>
	Private _disposememberStorageItem As Boolean = True

	Public ReadOnly Property MemberStorageItem() As cStorageItem
		Get
			' Prefers the instance in an open global case, so both refer to the same object.
			' Otherwise, or if opening throws, the item is loaded from the database.
			If _memberStorageItem Is Nothing AndAlso MemberStorageItemID > 0 Then
				'Find CaseID of the child member StorageItem being added
				Dim lSICaseID As Integer = cStorageItem.CaseIDFromStorageItemID(MemberStorageItemID)
				Dim bGetSIFromDB As Boolean = False
				If lSICaseID > 0 Then
					If GlobalClass.CaseIsReferenced(lSICaseID) Then
						Dim oCase As cCase = Nothing
						Try
							oCase = GlobalClass.OpenGlobalCase(lSICaseID)
							If Not oCase Is Nothing Then
								' If the open case lacks the item, nothing is loaded and
								' Nothing is returned; the lookup runs again on the next
								' access.
								If oCase.StorageItems.Contains(_MemberStorageItemID) Then
									_memberStorageItem = oCase.StorageItems.Item(_MemberStorageItemID)
									_disposememberStorageItem = False
								End If
							End If
						Catch
							bGetSIFromDB = True
						Finally
							' Closes the reference taken by OpenGlobalCase, whether or not the
							' item was found.
							If Not oCase Is Nothing Then GlobalClass.CloseGlobalCase(oCase, False)
						End Try
					Else
						bGetSIFromDB = True
					End If
				Else
					bGetSIFromDB = True
				End If


				If bGetSIFromDB Then
					_memberStorageItem = New cStorageItem(_DB_, GlobalClass)
					_memberStorageItem.Load(_MemberStorageItemID)
				End If
			End If
			Return _memberStorageItem
		End Get
	End Property

	''' <summary>
	''' The dispose flag is left unchanged, so with its default of True the passed item is
	''' disposed along with this group.
	''' </summary>
	Public Sub SetMemberStorageItem(ByVal pSI As cStorageItem)
		_memberStorageItem = pSI
	End Sub

#Region "New and Dispose"
	''' --------------------------------------------------------------------------------------------------------
	''' <summary>
	''' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
	''' </summary>
	''' --------------------------------------------------------------------------------------------------------
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)

	End Sub

	''' <summary>
	''' Disposes the member only when this group loaded it itself.
	''' </summary>
	Public Overrides Sub Dispose()
		If _disposememberStorageItem AndAlso Not _memberStorageItem Is Nothing Then
			_memberStorageItem.Dispose()
		End If
		MyBase.Dispose()
	End Sub

#End Region
End Class
