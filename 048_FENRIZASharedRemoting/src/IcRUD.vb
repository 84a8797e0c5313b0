''' <summary>
''' Generic contract of four parameterless operations: Load, Update, Delete and Insert.
''' </summary>
Public Interface Icrud(Of T)
	Sub Load()
	Sub Update()
	Sub Delete()
	Sub Insert()

End Interface
