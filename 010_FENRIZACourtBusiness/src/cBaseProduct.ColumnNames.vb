''' <summary>
''' Column names of tblProduct that the cBaseProduct setters pass to ValueChanged.
''' </summary>
Partial Public MustInherit Class cBaseProduct

	Public NotInheritable Class DBColumnNames
		Public Const ProductID As String = "ProductID"
		Public Const ProductName As String = "ProductName"
		Public Const MaxUseCount As String = "MaxUseCount"
		Public Const CreateByUserID As String = "CreateByUserID"
		Public Const CreateDate As String = "CreateDate"
		Public Const ModifyByUserID As String = "ModifyByUserID"
		Public Const ModifyDate As String = "ModifyDate"
	End Class

End Class
