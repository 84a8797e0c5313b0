Public Interface IPurgeItem
	''' <summary>
	''' Will need the CreatedDate and the RetentionDate
	''' </summary>
	Property RetentionDate() As Date
	''' <summary>
	''' Read and write, unlike PurgeByPartyID, which is read-only.
	''' </summary>
	Property PurgeDate() As Date
	ReadOnly Property PurgeByPartyID() As Integer
	ReadOnly Property StorageItemType() As cStorageItemType
	ReadOnly Property PurgeDocumentations() As cDocuments
	''' <summary>
	''' Settable flag marking that purge documentation is complete.
	''' </summary>
	Property PurgeDocumentationComplete() As Boolean
	ReadOnly Property StorageItems() As cStorageItems
	Property CourtTypeID() As Integer
	Property EvidenceTypeID() As Integer
	Sub Purge()
	''' <summary>
	''' Returns documents for display of any one of the managed documents for the item being purged
	''' </summary>
	''' <param name="pDocName"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Default Overloads ReadOnly Property PurgeDoc(ByVal pDocName As String) As cDocuments
	''' <summary>
	''' Manager behind the PurgeDoc lookups by document name.
	''' </summary>
	ReadOnly Property PurgeDocManager() As cPurgeDocManager
	''' <summary>
	''' Signature matches EventHandler, so it can be attached to a collection-changed event.
	''' </summary>
	Sub HandleDocsCollectionChanged(sender As Object, e As EventArgs)
End Interface
