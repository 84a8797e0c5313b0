Imports System.ComponentModel

''' --------------------------------------------------------------------------------------------------------
''' <summary>
''' Stores the group members of tblStorageItem records that have designated as groups. - Collection of cStorageItemGroup objects for tblStorageItemGroup Table
''' </summary>
''' --------------------------------------------------------------------------------------------------------
<Description("Stores the group members of tblStorageItem records that have designated as groups. - Collection of cStorageItemGroup objects for tblStorageItemGroup Table")>
Public Class cStorageItemGroups
	Inherits cBaseStorageItemGroups
	''' --------------------------------------------------------------------------------------------------------
	''' <summary>
	''' DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
	''' </summary>
	''' --------------------------------------------------------------------------------------------------------
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
	End Sub

	''' <summary>
	''' Only this constructor hands the database and global objects to the base collection; the
	''' parameterless one leaves them unset.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
End Class
